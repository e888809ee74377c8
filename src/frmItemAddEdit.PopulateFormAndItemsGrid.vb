' Loads an existing item, identified by gItemID, into the add/edit form: the main record, its
' price row and its stored picture. For Assembly or Kit items it also fills the component grid,
' whose InitializeLayout handler hides the ID columns and makes the rest read-only. Two lookup
' functions turn the typed supplier and manufacturer names into company IDs. A tab-change handler
' keeps the explorer bar's selected group in step with the active tab. gItemID must be set before
' PopulateForm runs.
Imports System.Drawing.Imaging
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid

Partial Public Class frmItemAddEdit
    Inherits System.Windows.Forms.Form

    Private Sub PopulateForm()
        Try
            ' Only the first row is read. If the item query returns no rows, nothing is loaded,
            ' including price and picture, because those steps sit inside this If.
            Dim dsItem As DataSet = clsDatabaseFunctions.ItemGetDatasetByItemID(gItemID)
            If dsItem.Tables(0).Rows.Count > 0 Then
                ' CStr on a DBNull column throws. The Catch below then stops filling the remaining
                ' fields, and controls already set keep their values.
                txtItem.Text = CStr(dsItem.Tables(0).Rows(0).Item("ItemNo"))
                txtAltItemNo.Text = CStr(dsItem.Tables(0).Rows(0).Item("ItemAltNo"))
                txtSupplierPartNo.Text = CStr(dsItem.Tables(0).Rows(0).Item("ItemSupplierPartNo"))
                txtCatNo.Text = CStr(dsItem.Tables(0).Rows(0).Item("ItemCategoryNo"))
                txtDescription.Text = CStr(dsItem.Tables(0).Rows(0).Item("ItemDescription"))
                txtCheckoutLength.Text = CStr(dsItem.Tables(0).Rows(0).Item("ItemCheckoutLength"))

                ' Value properties take the raw column object without a CStr or CBool conversion,
                ' so these lines do no cast of their own.
                cmbCat.Value = dsItem.Tables(0).Rows(0).Item("CategoryID")
                txtManufacturer.Value = dsItem.Tables(0).Rows(0).Item("ItemManufacturerCompanyName")
                txtSupplier.Value = dsItem.Tables(0).Rows(0).Item("ItemSupplierCompanyName")

                chkSerialNumber.Checked = CBool(dsItem.Tables(0).Rows(0).Item("ItemTrackedBySerialNumber"))
                chkPallet.Checked = CBool(dsItem.Tables(0).Rows(0).Item("ItemTrackedByPallet"))
                chkLot.Checked = CBool(dsItem.Tables(0).Rows(0).Item("ItemTrackedByLot"))
                chkDateCode.Checked = CBool(dsItem.Tables(0).Rows(0).Item("ItemTrackedByDateCode"))

                chkPO.Checked = CBool(dsItem.Tables(0).Rows(0).Item("ItemUserRequirementByPO"))
                chkSupplier.Checked = CBool(dsItem.Tables(0).Rows(0).Item("ItemUserRequirementBySupplier"))
                chkCustomer.Checked = CBool(dsItem.Tables(0).Rows(0).Item("ItemUserRequirementByCustomer"))

                txtUnitMeasure.Text = CStr(dsItem.Tables(0).Rows(0).Item("ItemUnitOfMeasure"))
                txtDimensionUnit.Text = CStr(dsItem.Tables(0).Rows(0).Item("ItemDimensionUnit"))
                ' Math.Round to one decimal uses round-half-to-even by default. For example,
                ' 12.345 shows as 12.3 and 2.25 shows as 2.2.
                txtLength.Text = CStr(Math.Round(dsItem.Tables(0).Rows(0).Item("ItemLength"), 1))
                txtWidth.Text = CStr(Math.Round(dsItem.Tables(0).Rows(0).Item("ItemWidth"), 1))
                txtHeight.Text = CStr(Math.Round(dsItem.Tables(0).Rows(0).Item("ItemHeight"), 1))
                txtWeightUnit.Text = CStr(dsItem.Tables(0).Rows(0).Item("ItemWeightUnit"))
                txtWeight.Text = CStr(Math.Round(dsItem.Tables(0).Rows(0).Item("ItemWeight"), 1))
                txtNotes.Text = CStr(dsItem.Tables(0).Rows(0).Item("ItemNotes"))

                cmbTax.Value = dsItem.Tables(0).Rows(0).Item("TaxID")
                chkInactive.Checked = CBool(dsItem.Tables(0).Rows(0).Item("ItemIsInactive"))

                Dim sItemType As String
                sItemType = CStr(dsItem.Tables(0).Rows(0).Item("ItemType"))
                ' Only "Assembly" and "Kit" load the component grid. Any other ItemType selects
                ' Standard and leaves the grid unbound.
                If sItemType = "Assembly" Then
                    rbAssembly.Checked = True
                    PopulateItemsDg()
                ElseIf sItemType = "Kit" Then
                    rbKit.Checked = True
                    PopulateItemsDg()
                Else
                    rbStandard.Checked = True
                End If

                Dim dsItemPrice As DataSet
                ' Prices come from a separate query. When it returns no row, the price controls
                ' keep whatever values they already held.
                dsItemPrice = clsDatabaseFunctions.ItemPriceGetDatasetByItemID(gItemID)
                If dsItemPrice.Tables(0).Rows.Count > 0 Then
                    curCost.Value = dsItemPrice.Tables(0).Rows(0).Item("ItemCost")
                    curAvgCost.Value = dsItemPrice.Tables(0).Rows(0).Item("ItemAverageCost")
                    curSalePrice.Value = dsItemPrice.Tables(0).Rows(0).Item("ItemSalePrice")
                    txtSalePriceLevel1.Value = dsItemPrice.Tables(0).Rows(0).Item("ItemSalePriceLevel1")
                    txtSalePriceLevel2.Value = dsItemPrice.Tables(0).Rows(0).Item("ItemSalePriceLevel2")
                    txtSalePriceLevel3.Value = dsItemPrice.Tables(0).Rows(0).Item("ItemSalePriceLevel3")
                    txtSalePriceLevel4.Value = dsItemPrice.Tables(0).Rows(0).Item("ItemSalePriceLevel4")
                    txtSalePriceLevel5.Value = dsItemPrice.Tables(0).Rows(0).Item("ItemSalePriceLevel5")
                End If

                Dim dsPic As DataSet
                dsPic = clsDbiItem.GetPicture(gItemID)
                ' The picture is shown only when exactly one row comes back and the column is not
                ' null. The raw bytes are also kept in the form-level field g_bytItemPicture.
                If dsPic.Tables(0).Rows.Count = 1 Then
                    If dsPic.Tables(0).Rows(0).Item("ItemPicture") IsNot DBNull.Value Then
                        g_bytItemPicture = CType(dsPic.Tables(0).Rows(0).Item("ItemPicture"), Byte())
                        picItem.Image = clsGeneralMethods.GetImageFromByteArray(g_bytItemPicture)
                    End If
                End If

            End If
        Catch ex As Exception
            ' Any failure, such as a missing column, a null cast or a database error, ends
            ' population at that point and shows the message.
            MsgBox("Error populating form: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the CompanyID of the first company whose name matches the supplier text, or 1 when
    ''' none matches. If an exception occurs, the empty Catch leaves the function's default return
    ''' of 0.
    ''' </summary>
    Public Function getSupplierID() As Long
        Try
            Dim ds As DataSet = clsDatabaseFunctions.CompanyByCompanyNameGetDataset(txtSupplier.Text)
            If ds.Tables(0).Rows.Count > 0 Then
                getSupplierID = CType(ds.Tables(0).Rows(0).Item("CompanyID"), Long)
            Else
                getSupplierID = 1
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as getSupplierID, using the manufacturer text: first match, else 1, and 0 on an
    ''' exception.
    ''' </summary>
    Public Function getManufacturerID() As Long
        Try
            Dim ds As DataSet = clsDatabaseFunctions.CompanyByCompanyNameGetDataset(txtManufacturer.Text)
            If ds.Tables(0).Rows.Count > 0 Then
                getManufacturerID = CType(ds.Tables(0).Rows(0).Item("CompanyID"), Long)
            Else
                getManufacturerID = 1
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Binds the grid to the component rows of the assembly or kit gItemID. The navigator is
    ''' visible only when there is at least one row.
    ''' </summary>
    Private Sub PopulateItemsDg()


        Dim ds As DataSet = Nothing
        ds = clsDatabaseFunctions.AssemblyKitItemGetDatasetByAssemblyKitID(gItemID)
        dg.DataSource = ds
        If ds.Tables(0).Rows.Count > 0 Then
            gridNav.Visible = True
        Else
            gridNav.Visible = False
        End If

        ' The navigator is linked to the grid whether or not it is visible.
        gridNav.MyGrid = dg

    End Sub

    ''' <summary>
    ''' Runs when the bound grid builds its layout. Every column named here must exist in the
    ''' component dataset, or the column lookup throws.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As InitializeLayoutEventArgs) Handles dg.InitializeLayout

        dg.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded1Etched

        ' These ID columns are hidden from view but stay in the bound data.
        dg.DisplayLayout.Bands(0).Columns("AssemblyKitItemID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("AssemblyKitID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True


        dg.DisplayLayout.Bands(0).Columns("ItemNo").Width = 80
        ' NoEdit lets cells be activated and selected but not changed, so the grid is view-only.
        dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"

        dg.DisplayLayout.Bands(0).Columns("AssemblyKitItemQuantity").Width = 80
        dg.DisplayLayout.Bands(0).Columns("AssemblyKitItemQuantity").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("AssemblyKitItemQuantity").Header.Caption = "Quantity Required"

        dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"


    End Sub


    Private Sub UltraTabControl1_SelectedTabChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged

        Dim sTab As String

        ' Matching is by caption text: both information tabs select group 0, Picture selects group
        ' 1 and Items selects group 2. Any other caption, including a renamed tab, leaves the
        ' selection unchanged.
        sTab = Me.UltraTabControl1.ActiveTab.Text
        If sTab = "General Information" Then
            Me.UltraExplorerBar1.Groups(0).Selected = True
        ElseIf sTab = "Additional Information" Then
            Me.UltraExplorerBar1.Groups(0).Selected = True
        ElseIf sTab = "Picture" Then
            Me.UltraExplorerBar1.Groups(1).Selected = True
        ElseIf sTab = "Items" Then
            Me.UltraExplorerBar1.Groups(2).Selected = True
        End If

    End Sub

End Class
