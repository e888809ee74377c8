' Lets the user pick an item from a filterable grid or by scanning a barcode, and hands the pick
' back through the shared gItemID value. Filter inputs, the scanner and the explorer bar all feed
' PopulateDG to fill the grid and SelectItem to finish, which closes the form. The scanner is
' loaded when the form loads, reloaded after a scan error and unloaded when the form closes. The
' constructor flags decide whether SelectItem closes straight away or also checks stock.
Imports Primeworks.Data.SqlCe
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Public Class frmItemSelect

#Region "VARIABLES"

    ''' <summary>
    ''' Set only by the constructor that takes a form.
    ''' </summary>
    Private frmParent As System.Windows.Forms.Form = Nothing
    ''' <summary>
    ''' When set by the two-flag constructor, SelectItem looks up the inventory record for the
    ''' chosen item at gSiteID.
    ''' </summary>
    Dim m_blnCheckStock As Boolean
    ''' <summary>
    ''' When set, SelectItem calls Close as soon as gItemID has been taken from the active row.
    ''' </summary>
    Dim m_blnIsReceive As Boolean

#End Region

    Public Sub New(ByRef frm As Form)
        InitializeComponent()
        frmParent = frm
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal blnCheckStock As Boolean, ByVal blnIsReceive As Boolean)
        InitializeComponent()
        m_blnCheckStock = blnCheckStock
        m_blnIsReceive = blnIsReceive
    End Sub

#Region "SCANNER VARIABLES/EVENTS"

    Private WithEvents scScanner As New clsPosHardware
    ''' <summary>
    ''' Scanner events run through ReceivedData, so a scan is handled the same way as any other
    ''' lookup.
    ''' </summary>
    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        ReceivedData(strBarcodeData)
    End Sub
    ''' <summary>
    ''' A known barcode is mapped to its item number, the grid is filtered on that number alone, and
    ''' the first matching row is selected.
    ''' </summary>
    Private Sub ReceivedData(ByVal strReceivedData As String)
        Try
            If Not String.IsNullOrEmpty(strReceivedData) Then

                'Check if barcode is in system
                Dim strItemNumber As String = clsDbiItem.GetItemNumber(strReceivedData)
                If Not String.IsNullOrEmpty(strItemNumber) Then

                    'Found
                    txtItemNo.Text = strItemNumber
                    ' Every filter except the item number and the inactive checkbox is passed as
                    ' empty, so the other search boxes do not narrow a scanned lookup.
                    PopulateDG(txtItemNo.Text, "", "", "", "", "", chkInactive.Checked)

                    ' The short pause happens before SelectItem reads dg.ActiveRow from the grid
                    ' that was just rebound.
                    Threading.Thread.Sleep(200)
                    SelectItem()

                Else

                    'Not Found
                    scScanner.Disable()
                    ' The scanner is disabled while this message box is open and is enabled again
                    ' only after the user dismisses it.
                    MessageBox.Show("Barcode (" & strReceivedData & ") scanned is not in system...", "Invalid Code Scanned...", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

                    scScanner.Enable()

                End If

            Else

                ' An empty read makes the handler wait one second before returning.
                System.Threading.Thread.Sleep(1000)

            End If

        Catch ex As Exception
            ' After any error the fault is logged and the scanner is unloaded and loaded again, so
            ' scanning can carry on.
            clsGeneralMethods.WriteToLogFile("ReceivedData", ex.Message)
            scScanner.Unload()
            Application.DoEvents()
            scScanner.Load(2000)
        End Try
    End Sub
    Private Sub frmItemSelect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Releases the scanner whenever the form closes, whether through SelectItem, the Exit item
        ' or the window itself.
        scScanner.Unload()
    End Sub

#End Region

    Private Sub frmItemSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateComboBoxes()
        ' On first load the filters still hold their designer values, so the grid opens with
        ' whatever those values select.
        PopulateDG(txtItemNo.Text, cmbCategory.Text, cmbItemType.Text, txtAltNo.Text, txtDescription.Text, txtCategoryNo.Text, chkInactive.Checked)

        txtItemNo.Focus()
        Application.DoEvents()
        ' The scanner is loaded last, after the grid and focus are set up, so a scan cannot arrive
        ' before there is a grid to fill.
        scScanner.Load(2000)

    End Sub

    Private Sub PopulateComboBoxes()
        PopulateCategory()
        PopulateItemType()
    End Sub

    Private Sub PopulateCategory()
        Dim ds As DataSet = clsDatabaseFunctions.iCategoryGetDataset()

        'Assign datasource to the combobox
        cmbCategory.DataSource = ds
        ' The hidden ID is the value and the description is shown, and InitializeLayout hides
        ' column 0 and titles column 1 to match.
        cmbCategory.ValueMember = "CategoryID"
        cmbCategory.DisplayMember = "CategoryDescription"

        cmbCategory.DataBind()
    End Sub

    Private Sub cmbCategory_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbCategory.InitializeLayout

        cmbCategory.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbCategory.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Category"

    End Sub

    Private Sub PopulateItemType()
        cmbItemType.DataSource = clsGeneralMethods.getItemTypeTable
    End Sub

    Private Sub cmbItemType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbItemType.InitializeLayout
        cmbItemType.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Type"
    End Sub

    ''' <summary>
    ''' Any filter can be an empty string. The navigator is shown only when the query returns at
    ''' least one row and is re-pointed at the grid after every rebind.
    ''' </summary>
    Private Sub PopulateDG(ByVal strItemNo As String, ByVal strCategory As String, ByVal strType As String, ByVal strAltNo As String, ByVal strDescription As String, ByVal strCategoryNo As String, ByVal blnIsInactive As Boolean)
        Try

            Dim ds As DataSet = clsDatabaseFunctions.ItemGetDataset(strItemNo, strCategory, strType, strAltNo, strDescription, strCategoryNo, blnIsInactive)

            dg.DataSource = ds
            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If
            gridNav.MyGrid = dg

        Catch ex As Exception
            ' A failed query, including one that returns no dataset, is reported with this message
            ' box and leaves the previous grid contents in place.
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dg.DoubleClickRow
        ' Sets the shared item ID before the edit form opens.
        gItemID = e.Row.Cells("ItemID").Value
        ' TopMost is turned off so the modal edit form is not hidden behind this form, and it is
        ' turned back on after the edit form closes.
        Me.TopMost = False
        Dim f As frmItemAddEdit = New frmItemAddEdit(True)
        f.ShowDialog()
        Me.TopMost = True
    End Sub

#Region "GRID INITIALISATION"
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout

        ' Columns are found by name, so these names must match the columns returned by
        ' ItemGetDataset.
        Me.dg.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True

        Me.dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        Me.dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Activation.NoEdit
        Me.dg.DisplayLayout.Bands(0).Columns("ItemAltNo").Header.Caption = "Alt No"
        Me.dg.DisplayLayout.Bands(0).Columns("ItemAltNo").CellActivation = Activation.NoEdit

        Me.dg.DisplayLayout.Bands(0).Columns("ItemCheckoutLength").Hidden = True

        Me.dg.DisplayLayout.Bands(0).Columns("ItemTrackedBySerialNumber").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("ItemTrackedByPallet").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("ItemTrackedByLot").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("ItemTrackedByDateCode").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("ItemUserRequirementByPO").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("ItemUserRequirementBySupplier").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("ItemUserRequirementByCustomer").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").Hidden = True

        Me.dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").CellActivation = Activation.NoEdit
        Me.dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"
        Me.dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Activation.NoEdit
        Me.dg.DisplayLayout.Bands(0).Columns("ItemDescription").Width = 200
        Me.dg.DisplayLayout.Bands(0).Columns("ItemCategoryNo").Header.Caption = "Category No"
        Me.dg.DisplayLayout.Bands(0).Columns("ItemCategoryNo").CellActivation = Activation.NoEdit
        Me.dg.DisplayLayout.Bands(0).Columns("CategoryDescription").Header.Caption = "Category"
        Me.dg.DisplayLayout.Bands(0).Columns("CategoryDescription").CellActivation = Activation.NoEdit

        Me.dg.DisplayLayout.Bands(0).Columns("ItemManufacturerCompanyName").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("ItemManufacturerCompanyName").CellActivation = Activation.NoEdit

        Me.dg.DisplayLayout.Bands(0).Columns("ItemSupplierCompanyName").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("ItemSupplierCompanyName").CellActivation = Activation.NoEdit


        Me.dg.DisplayLayout.Bands(0).Columns("ItemType").Header.Caption = "Type"
        Me.dg.DisplayLayout.Bands(0).Columns("ItemType").CellActivation = Activation.NoEdit
        Me.dg.DisplayLayout.Bands(0).Columns("ItemIsInactive").Header.Caption = "Inactive"
        Me.dg.DisplayLayout.Bands(0).Columns("ItemIsInactive").CellActivation = Activation.NoEdit

    End Sub
#End Region

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG(txtItemNo.Text, cmbCategory.Text, cmbItemType.Text, txtAltNo.Text, txtDescription.Text, txtCategoryNo.Text, chkInactive.Checked)

        ' Focus goes to the alt number box after each search, not the item number box that gets
        ' focus on load.
        txtAltNo.Focus()
        Application.DoEvents()

    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        ' Matching is done on the displayed group and item captions, so renaming them in the
        ' designer stops these actions from running.
        Select Case e.Item.Group.Text
            Case "Item"
                Select Case e.Item.Text
                    Case "Select"
                        SelectItem()
                    Case "Exit"
                        Me.Close()
                End Select
        End Select
    End Sub

    Private Sub SelectItem()

        ' With no active row, nothing is selected and the form stays open.
        If dg.ActiveRow Is Nothing Then
            MessageBox.Show("Select an Item")
            Exit Sub
        End If

        ' Reads the first cell of the row. The double-click handler reads the ItemID cell by name
        ' instead.
        gItemID = dg.ActiveRow.Cells(0).Value

        If m_blnIsReceive Then
            Me.Close()
        End If

        If m_blnCheckStock Then
            Dim intQty As Integer
            ' The quantity is passed in by reference.
            Dim lngInventoryID As Long = clsDbiInventory.GetID(gSiteID, gItemID, intQty)

        End If

        ' When the shared selection is a purchase order, in any letter case, a quantity dialog
        ' opens modally before the form closes.
        If LCase(gSelectedInventoryManagerItem) = "purchase order" Then
            Dim fItemAdd As New frmPOItemAddQty
            fItemAdd.ShowDialog()
        End If

        ' The form stays open when the chosen row yields an ID of zero.
        If gItemID = 0 Then
            MessageBox.Show("Select an Item")
            Exit Sub
        End If
        Me.Close()

    End Sub

End Class
