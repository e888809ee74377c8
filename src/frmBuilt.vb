''' <summary>
''' This form works on shared globals: gItemID, gAssemblyKitID, gItemType, gAssemblyKitQty and
''' g_blnShowExit.
''' </summary>
Public Class frmBuilt

    ' declare variables
    Private blnResult As Boolean = True
    Private blnResult2 As Boolean = True
    Private previousItemID As Long
    Private intTotalQtyUsed As Integer

    '**********************************************************************************
    ' Procedure:    frmBuilt_Load
    ' Description:  call SetBuiltQty, PopulateRequirementsDg and ShowAvailabilityDg
    ' Params:       Sender - object that raised the event
    '               e - event arguments
    ' Returns:      n/a
    '***********************************************************************************
    Private Sub frmBuilt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'call method that manages whether cmbQty is enabled or not
        SetBuiltQty()

        'Requirements Tab
        'call subroutine that populates Requirements Grid
        PopulateRequirementsDg()

        '---------------------------------------------------------------------------
        'Availability Tab
        'call subroutine that shows availability Grid
        ShowAvailabilityDg()
    End Sub

    ''' <summary>
    ''' A kit is forced to a quantity of 1, and a tracked item locks the box at its current value.
    ''' The designer minimum keeps the quantity at 1 or more.
    ''' </summary>
    Private Sub SetBuiltQty()
        gItemType = clsDatabaseFunctions.ItemGetType(gItemID)

        If gItemType = "Kit" Then
            cmbQty.Value = 1
        End If

        If clsDbiItem.IsTrack(gItemID) = True Then
            cmbQty.Enabled = False
        Else
            cmbQty.Enabled = True
        End If
    End Sub

    Private Sub PopulateRequirementsDg()
        Try
            'build new dataset
            Dim dsRequirements As DataSet

            'run query
            dsRequirements = clsDatabaseFunctions.AssemblyKitItemGetDatasetByAssemblyKitID(gItemID)

            'set grid datasource to dataset
            dgRequirements.DataSource = dsRequirements

            ' The navigator is shown only when the grid has rows. MyGrid is assigned after the
            ' data source in each case.
            If dsRequirements.Tables(0).Rows.Count > 0 Then
                gridNav1.Visible = True

            Else
                gridNav1.Visible = False
            End If
            gridNav1.MyGrid = dgRequirements
        Catch ex As Exception
            MessageBox.Show("PopulateRequirementsDg: " & ex.Message)
        End Try
    End Sub

    '***********************************************************************************
    ' Procedure:    dgRequirements_InitializeLayout
    ' Description:  Format dgRequirements columns
    ' Params:       Sender - object that raised the event
    '               e - event arguments
    ' Returns:      n/a
    '***********************************************************************************
    Private Sub dgRequirements_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgRequirements.InitializeLayout

        'format grid
        dgRequirements.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded1Etched

        ' These names must match the columns returned by the requirements query.
        dgRequirements.DisplayLayout.Bands(0).Columns("AssemblyKitItemID").Hidden = True
        dgRequirements.DisplayLayout.Bands(0).Columns("AssemblyKitID").Hidden = True
        dgRequirements.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True

        dgRequirements.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgRequirements.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dgRequirements.DisplayLayout.Bands(0).Columns("AssemblyKitItemQuantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgRequirements.DisplayLayout.Bands(0).Columns("AssemblyKitItemQuantity").Header.Caption = "Qty Required"
    End Sub

    '**********************************************************************************
    ' Procedure:    btnCalculate_Click
    ' Description:  insert records to PrebuiltTransfer(shows it in TotalRequirements 
    '               grid)
    ' Params:       Sender - object that raised the event
    '               e - event arguments
    ' Returns:      n/a
    '***********************************************************************************
    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        Dim blnValid As Boolean = True
        Try
            ' The table is emptied first, so after a failed check or an error the total grid shows
            ' nothing.
            clsGeneralMethods.DeleteTable("DELETE FROM iPreBuiltTransfer")

            'verify qty in stock
            For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In dgRequirements.Rows
                ' Build quantity times per-kit quantity must not exceed current stock, e.g. 3 kits
                ' x 2 = 6 needs at least 6 on hand. The first short item stops the check.
                If cmbQty.Value * row.Cells("AssemblyKitItemQuantity").Value > clsDatabaseFunctions.InventoryGetBuildCurrentQuantity(row.Cells("ItemID").Value) Then
                    blnValid = False
                    Exit For
                End If
            Next
            ' Inserts happen only after every row passes, so the total grid never shows a partial
            ' set.
            If blnValid Then
                'proceed to calculate total requirements
                For Each Row As Infragistics.Win.UltraWinGrid.UltraGridRow In dgRequirements.Rows
                    'insert record into prebuilttransfer
                    clsDatabaseFunctions.PreBuiltTransferInsert(Row.Cells("ItemID").Value, cmbQty.Value * Row.Cells("AssemblyKitItemQuantity").Value)
                Next
            Else
                MessageBox.Show("Not enough item in inventory to build " & cmbQty.Value & " kit(s).", "Not enough quantity", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            MessageBox.Show("Insert error:" & ex.Message)
        End Try

        'refresh grid
        PopulateTotalRequirementsDG()
    End Sub

    '***********************************************************************************
    ' Procedure:    PopulateTotalRequirementsDG
    ' Description:  populates TotalRequirements Grid
    '***********************************************************************************
    Private Sub PopulateTotalRequirementsDG()
        'build new dataset
        Dim dsTotalRequirements As DataSet

        'run query
        dsTotalRequirements = clsDatabaseFunctions.PreBuiltTransferGetDataset

        'set grid datasource to dataset
        dgTotalRequirements.DataSource = dsTotalRequirements

        If dsTotalRequirements.Tables(0).Rows.Count > 0 Then
            gridNav2.Visible = True
        Else
            gridNav2.Visible = False
        End If
        gridNav2.MyGrid = dgTotalRequirements
    End Sub

    Private Sub dgTotalRequirements_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgTotalRequirements.InitializeLayout

        'format grid
        dgTotalRequirements.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded1Etched

        ' ItemID is kept in the data but hidden from the user.
        dgTotalRequirements.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True

        dgTotalRequirements.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgTotalRequirements.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dgTotalRequirements.DisplayLayout.Bands(0).Columns("PreBuiltQuantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgTotalRequirements.DisplayLayout.Bands(0).Columns("PreBuiltQuantity").Header.Caption = "Total Quantity Required"
    End Sub

    '**********************************************************************************
    ' Procedure:    btnExit_Click
    ' Description:  close button
    ' Params:       Sender - object that raised the event
    '               e - event arguments
    ' Returns:      n/a
    '***********************************************************************************
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        g_blnShowExit = True
        Me.Close()
    End Sub

    '***********************************************************************************
    ' Procedure:    ShowAvailabilityDg
    ' Description:  call PopulateTempAvailabilityTables()and PopulateAvailabilityDg()
    ' Params:       n/a
    ' Returns:      n/a
    '***********************************************************************************
    Private Sub ShowAvailabilityDg()
        ' The temp tables must be filled before the grid reads them.
        PopulateTempAvailabilityTables()
        PopulateAvailabilityDg()
    End Sub

    '***********************************************************************************
    ' Procedure:    PopulateTempAvailabilityTables
    ' Description:  Puts inventory and inventory item tracking records for each item
    '               required by the assembly kit into TempInventory & TempInventoryItemTracking.
    ' Params:       n/a
    ' Returns:      n/a
    '***********************************************************************************
    Private Sub PopulateTempAvailabilityTables()

        Try
            Dim longLocationID As Long
            Dim longSiteID As Long

            ' Both temp tables are cleared so the grid shows only this kit's rows.
            clsGeneralMethods.DeleteTable("DELETE FROM iTempInventoryItemTracking")
            clsGeneralMethods.DeleteTable("DELETE FROM iTempInventory")

            ' Items here come from gAssemblyKitID, while the requirements grid uses gItemID.
            Dim dsAssemblyKitItem As DataSet = clsDatabaseFunctions.AssemblyKitItemGetDatasetByAssemblyKitID(gAssemblyKitID)
            If dsAssemblyKitItem.Tables(0).Rows.Count > 0 Then
                For i As Integer = 0 To dsAssemblyKitItem.Tables(0).Rows.Count - 1
                    Dim longItemID As Long = CLng(dsAssemblyKitItem.Tables(0).Rows(i)("ItemID"))
                    ' longLocationID is assigned only through this call and is then used in the
                    ' inventory lookup.
                    longSiteID = clsDbiLocation.GetLocation(longItemID, longLocationID)

                    Dim dsInventory As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(longItemID, longSiteID, longLocationID)
                    If dsInventory.Tables(0).Rows.Count > 0 Then
                        ' Only the first inventory row found for the item is used.
                        Dim longInventoryID As Long = CLng(dsInventory.Tables(0).Rows(0)("InventoryID"))
                        clsDatabaseFunctions.TempInventoryInsert(longInventoryID, True)

                        Dim dsInventoryItemTracking As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryID(longInventoryID)
                        If dsInventoryItemTracking.Tables(0).Rows.Count > 0 Then
                            For c As Integer = 0 To dsInventoryItemTracking.Tables(0).Rows.Count - 1
                                Dim longInventoryItemTrackingID As Long = CLng(dsInventoryItemTracking.Tables(0).Rows(c)("InventoryItemTrackingID"))
                                clsDatabaseFunctions.TempInventoryItemTrackingInsert(longInventoryItemTrackingID, True)
                            Next
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("PopulateTempTables:" & ex.Message)
        End Try

    End Sub

    '***********************************************************************************
    ' Procedure:    PopulateAvailabilityDG
    ' Description:  populates Availability Grid
    ' Params:       n/a
    ' Returns:      n/a
    '***********************************************************************************
    Private Sub PopulateAvailabilityDg()
        Try
            Dim dsAvailable As New DataSet("InventoryItemTracking")
            Dim dsTempInventory As DataSet = clsDbiTempInventory.GetDatasetBuild()
            Dim dsTempInvItemTracking As DataSet = clsDatabaseFunctions.TempInventoryItemTrackingGetDataset()
            ' Copy is needed because a DataTable can belong to only one DataSet at a time.
            dsAvailable.Tables.Add(dsTempInventory.Tables(0).Copy())
            dsAvailable.Tables.Add(dsTempInvItemTracking.Tables(0).Copy())
            ' The relation makes inventory the parent band and tracking the child band. Adding it
            ' enforces a unique parent InventoryID and a parent for every child row. A violation
            ' throws and lands in the Catch below.
            Dim relation As New DataRelation("InventoryItemTracking", dsAvailable.Tables(0).Columns("InventoryID"), dsAvailable.Tables(1).Columns("InventoryID"))
            dsAvailable.Relations.Add(relation)

            'set grid datasource to dataset
            dgAvailable.DataSource = dsAvailable
            If dsAvailable.Tables(0).Rows.Count > 0 Then
                gridNav3.Visible = True
            Else
                gridNav3.Visible = False
            End If
            gridNav3.MyGrid = dgAvailable
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try

    End Sub
    '***********************************************************************************
    ' Procedure:    dgAvailable_InitializeLayout
    ' Description:  Format dgAvailable columns
    ' Params:       Sender - object that raised the event
    '               e - event arguments
    ' Returns:      n/a
    '***********************************************************************************
    Private Sub dgAvailable_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgAvailable.InitializeLayout

        'format grid
        dgAvailable.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded1Etched

        ' Band 0 is the inventory table, and band 1 below is the tracking table joined through the
        ' relation.
        dgAvailable.DisplayLayout.Bands(0).Columns("TempInventorySelected").Hidden = True
        dgAvailable.DisplayLayout.Bands(0).Columns("TempInventoryID").Hidden = True

        dgAvailable.DisplayLayout.Bands(0).Columns("InventoryID").Hidden = True
        dgAvailable.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True
        dgAvailable.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgAvailable.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dgAvailable.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgAvailable.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Item Description"
        dgAvailable.DisplayLayout.Bands(0).Columns("InventoryInStockQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgAvailable.DisplayLayout.Bands(0).Columns("InventoryInStockQty").Header.Caption = "InStock Qty"
        dgAvailable.DisplayLayout.Bands(0).Columns("InventoryInStockQty").Width = 80
        dgAvailable.DisplayLayout.Bands(0).Columns("SiteName").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgAvailable.DisplayLayout.Bands(0).Columns("SiteName").Header.Caption = "Site"
        dgAvailable.DisplayLayout.Bands(0).Columns("LocationName").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgAvailable.DisplayLayout.Bands(0).Columns("LocationName").Header.Caption = "Location"

        ' The tracking columns also come back in band 0, but they are hidden there.
        dgAvailable.DisplayLayout.Bands(0).Columns("InventoryItemTrackingID").Hidden = True
        dgAvailable.DisplayLayout.Bands(0).Columns("Quantity").Hidden = True
        dgAvailable.DisplayLayout.Bands(0).Columns("CheckOutQuantity").Hidden = True

        dgAvailable.DisplayLayout.Bands(1).Columns("TempInventoryItemTrackingSelected").Hidden = True
        dgAvailable.DisplayLayout.Bands(1).Columns("InventoryID").Hidden = True
        dgAvailable.DisplayLayout.Bands(1).Columns("TempInventoryItemTrackingID").Hidden = True
        dgAvailable.DisplayLayout.Bands(1).Columns("InventoryItemTrackingID").Hidden = True
        dgAvailable.DisplayLayout.Bands(1).Columns("ItemID").Hidden = True
        dgAvailable.DisplayLayout.Bands(1).Columns("SerialNumber").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dgAvailable.DisplayLayout.Bands(1).Columns("SerialNumber").Header.Caption = "Serial No."

        dgAvailable.DisplayLayout.Bands(1).Columns("PalletID").Hidden = True
        dgAvailable.DisplayLayout.Bands(1).Columns("PalletDescription").Header.Caption = "Pallet"
        dgAvailable.DisplayLayout.Bands(1).Columns("PalletDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgAvailable.DisplayLayout.Bands(1).Columns("LotID").Hidden = True
        dgAvailable.DisplayLayout.Bands(1).Columns("LotDescription").Header.Caption = "Lot"
        dgAvailable.DisplayLayout.Bands(1).Columns("LotDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit


        dgAvailable.DisplayLayout.Bands(1).Columns("DateCode").Header.Caption = "Date Code"
        dgAvailable.DisplayLayout.Bands(1).Columns("DateCode").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgAvailable.DisplayLayout.Bands(1).Columns("Quantity").Header.Caption = "Available InStock Qty"
        dgAvailable.DisplayLayout.Bands(1).Columns("Quantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dgAvailable.DisplayLayout.Bands(1).Columns("CheckOutQuantity").Header.Caption = "Check Out Qty"
        dgAvailable.DisplayLayout.Bands(1).Columns("CheckOutQuantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

    End Sub

    '***********************************************************************************
    ' Procedure:    btnBuilt_Click
    ' Description:  calls sub that processes rows
    ' Params:       Sender - object that raised the event
    '               e - event arguments
    ' Returns:      n/a
    '***********************************************************************************
    Private Sub btnBuilt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuilt.Click
        'prompt user if built is desired
        Select Case MsgBox("Are you sure you want to build the item?", MsgBoxStyle.OkCancel, "Built")
            Case MsgBoxResult.Ok
                'clear temp item table
                clsDbiTempItem.Delete()
                'call sub that processes rows and builds
                intTotalQtyUsed = 0
                previousItemID = 0
                ' Only the rows of the collection passed in are visited, and the running totals
                ' above start at zero for each click.
                ProcessRowsAndBuild(dgAvailable.Rows)
                ' A completed build leaves g_blnShowExit False, while cancel and Exit set it True.
                g_blnShowExit = False
            Case MsgBoxResult.Cancel
                g_blnShowExit = True
                Exit Sub
        End Select

    End Sub

    Private Sub ProcessRowsAndBuild(ByVal rows As Infragistics.Win.UltraWinGrid.RowsCollection)
        'This sub is designed to be able to loop through all of the rows of the dgAvailable and 
        'process the information to determine the amount of each item is being used by the user
        'and should be checked out. Quantities selected are inserted into the iTempItem table
        Const IND_Selected As Integer = 0
        Dim longTempInventoryItemTrackingID As Long
        Dim longTempInvTrackQty As Long
        Dim longCheckOutQty As Long
        Dim longItemID As Long
        Dim intAssemblyKitItemQty As Integer
        blnResult = True
        blnResult2 = True
        Dim intTotalKitsSelected As Integer
        'Try
        Try
            intTotalKitsSelected = Convert.ToInt32(cmbQty.Value)

            For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In rows
                Dim Selected As Boolean = CBool(row.Cells(IND_Selected).Value)
                If Selected = True Then
                    ' Convert.ToInt32 throws on a DBNull cell; the outer Catch reports it and the
                    ' form stays open.
                    longTempInventoryItemTrackingID = Convert.ToInt32(row.Cells("InventoryItemTrackingID").Value)
                    longItemID = Convert.ToInt32(row.Cells("ItemID").Value)
                    longTempInvTrackQty = Convert.ToInt32(row.Cells("Quantity").Value)
                    longCheckOutQty = Convert.ToInt32(row.Cells("CheckOutQuantity").Value)

                    'find the requirement in assemblykititem table where itemid = row.cell("itemid").value and
                    'assemblykitid = ItemID of the selected kit item in dgAvailable
                    intAssemblyKitItemQty = intTotalKitsSelected * clsDbiAssemblyKitItem.GetQuantity(gItemID, longItemID)
                    'validate that the quantities used do not exceed the available and checked out quantities
                    blnResult2 = ValidateItem2(intAssemblyKitItemQty, longTempInvTrackQty + longCheckOutQty)

                    If Not blnResult2 Then
                        MsgBox("the quantity selected is more than the available quantity.")
                        ' Leaving here skips Me.Close and the gAssemblyKitQty update, so the form
                        ' stays open. Rows already inserted into iTempItem remain until the next
                        ' Built click clears that table.
                        Exit Sub
                    End If

                    ' Rows are treated as grouped by item. While the item repeats, or no item has
                    ' been seen yet (0), its need is added to the running total. When the item
                    ' changes, the new row is checked against its per-kit requirement and the
                    ' running total restarts.
                    If previousItemID = longItemID Or previousItemID = 0 Then
                        intTotalQtyUsed = intTotalQtyUsed + intAssemblyKitItemQty
                    Else
                        ' The requirement is looked up by gAssemblyKitID, while the quantities in
                        ' this loop come from gItemID.
                        blnResult = ValidateItem(gAssemblyKitID, longItemID, intAssemblyKitItemQty)
                        If Not blnResult Then
                            MsgBox("the total quantity selected is less than the amount required to built the item")
                            Exit Sub
                        End If
                        intTotalQtyUsed = intTotalKitsSelected * clsDbiAssemblyKitItem.GetQuantity(gItemID, longItemID)
                    End If
                    previousItemID = longItemID
                    'if all of the checks are ok if the user wants to deduct more than the system has available in stock
                    'and quantities entered by the user, access table or insert in iTempItem
                    If blnResult And blnResult2 And intTotalKitsSelected > 0 Then
                        ' Each selected row records the full need for its item, not a share of it.
                        clsDatabaseFunctions.TempItemInsert(longTempInventoryItemTrackingID, intAssemblyKitItemQty)
                    End If
                End If
            Next
            If blnResult And blnResult2 Then
                ' gAssemblyKitQty is set only when the loop finishes without an early exit.
                gAssemblyKitQty = Convert.ToInt32(cmbQty.Value)
            Else
                gAssemblyKitQty = 0
            End If
            ' The form closes only after every selected row is processed.
            Me.Close()
        Catch ex As Exception
            MsgBox("ProcessRowsAndBuild :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' With no matching kit row the requirement stays 0, so any quantity passes. Otherwise it fails
    ''' only below the per-kit requirement, e.g. 1 used against 2 required.
    ''' </summary>
    Private Function ValidateItem(ByVal longAssemblyKitID As Long, ByVal longItemID As Long, ByVal intQuantityUsed As Integer) As Boolean

        Dim dsAssemblyKitItem As DataSet = clsDatabaseFunctions.AssemblyKitItemGetDatasetByAssemblyKitIDItemID(longAssemblyKitID, longItemID)
        Dim intRequirement As Integer
        If dsAssemblyKitItem.Tables(0).Rows.Count > 0 Then
            intRequirement = CInt(dsAssemblyKitItem.Tables(0).Rows(0)("AssemblyKitItemQuantity"))
        End If
        If intQuantityUsed < intRequirement Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' The Long arguments narrow to Integer here, and a value outside the Integer range throws
    ''' OverflowException.
    ''' </summary>
    Private Function ValidateItem2(ByVal intQuantityUsed As Integer, ByVal intTotalAvailable As Integer) As Boolean
        If intQuantityUsed > intTotalAvailable Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
