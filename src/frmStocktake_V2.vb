Imports Infragistics.Win.UltraWinExplorerBar
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid

Public Class frmStocktake_V2
#Region "Constructor"
    Dim frmParent As Form = Nothing
    Public Sub New(ByRef frm As Form)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm

    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region " Resize "
    ''' <summary>
    ''' Each splitter uses the saved setting when one exists; otherwise it uses the global only when
    ''' that is nonzero, and the designer distance stays if both are absent.
    ''' </summary>
    Private Sub ResizeSplitContainer()

        Dim intSizeOld As Integer

        '~~~SplitContainer1
        If clsAppconfigSettings.ReadSetting("frmStocktake_V2") = Nothing Then
            If Not g_intStocktakeSplitterSize1 = 0 Then SplitContainer1.SplitterDistance = g_intStocktakeSplitterSize1
        Else

            If g_intStocktakeSplitterSize1 = 0 Then
                g_intStocktakeSplitterSize1 = clsAppconfigSettings.ReadSetting("frmStocktake_V2")
            Else

                ' Once the global holds a size it wins over the saved setting: a differing value
                ' just read is replaced by the old one.
                intSizeOld = g_intStocktakeSplitterSize1
                g_intStocktakeSplitterSize1 = clsAppconfigSettings.ReadSetting("frmStocktake_V2")
                If Not g_intStocktakeSplitterSize1 = intSizeOld Then g_intStocktakeSplitterSize1 = intSizeOld

            End If

            SplitContainer1.SplitterDistance = g_intStocktakeSplitterSize1

        End If

        '~~~SplitContainer2
        If clsAppconfigSettings.ReadSetting("frmStocktake_V22") = Nothing Then
            If Not g_intStocktakeSplitterSize2 = 0 Then SplitContainer2.SplitterDistance = g_intStocktakeSplitterSize2
        Else

            If g_intStocktakeSplitterSize2 = 0 Then
                g_intStocktakeSplitterSize2 = clsAppconfigSettings.ReadSetting("frmStocktake_V22")
            Else

                intSizeOld = g_intStocktakeSplitterSize2
                g_intStocktakeSplitterSize2 = clsAppconfigSettings.ReadSetting("frmStocktake_V22")
                If Not g_intStocktakeSplitterSize2 = intSizeOld Then g_intStocktakeSplitterSize2 = intSizeOld

            End If

            SplitContainer2.SplitterDistance = g_intStocktakeSplitterSize2

        End If


        '~~~SplitContainer3
        If clsAppconfigSettings.ReadSetting("frmStocktake_V23") = Nothing Then
            If Not g_intStocktakeSplitterSize3 = 0 Then SplitContainer3.SplitterDistance = g_intStocktakeSplitterSize3
        Else

            If g_intStocktakeSplitterSize3 = 0 Then
                g_intStocktakeSplitterSize3 = clsAppconfigSettings.ReadSetting("frmStocktake_V23")
            Else

                intSizeOld = g_intStocktakeSplitterSize3
                g_intStocktakeSplitterSize3 = clsAppconfigSettings.ReadSetting("frmStocktake_V23")
                If Not g_intStocktakeSplitterSize3 = intSizeOld Then g_intStocktakeSplitterSize3 = intSizeOld

            End If

            SplitContainer3.SplitterDistance = g_intStocktakeSplitterSize3

        End If

    End Sub

    ''' <summary>
    ''' These setting keys must match the ones ResizeSplitContainer reads.
    ''' </summary>
    Private Sub frmPalletView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'SplitContainer1
        g_intStocktakeSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmStocktake_V2", g_intStocktakeSplitterSize1)

        'SplitContainer2
        g_intStocktakeSplitterSize2 = SplitContainer2.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmStocktake_V22", g_intStocktakeSplitterSize2)

        'SplitContainer3
        g_intStocktakeSplitterSize3 = SplitContainer3.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmStocktake_V23", g_intStocktakeSplitterSize3)

        'Unload barcode scanner.
        scScanner.Unload()

    End Sub

    ''' <summary>
    ''' This runs on every resize, so the splitter distances are reapplied each time the form
    ''' changes size.
    ''' </summary>
    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ResizeSplitContainer()

    End Sub
#End Region

#Region " POS Barcode Scanner "
    ''' <summary>
    ''' The scanner object lives as long as the form and is unloaded in FormClosing.
    ''' </summary>
    Private WithEvents scScanner As New clsPosHardware

    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned

        ReceivedData(strBarcodeData)

    End Sub

    ''' <summary>
    ''' The scanner is disabled for the whole handler and re-enabled in Finally, so even an empty
    ''' scan or a failed insert leaves it enabled.
    ''' </summary>
    Private Sub ReceivedData(ByVal strReceivedData As String)

        Try

            'Disable the scanner to prevent double scanning.
            scScanner.Disable()

            'Only continue if the bar code data have a value.
            If String.IsNullOrEmpty(strReceivedData) = False Then

                ' The scan is saved against the location selected at scan time; Start disables the
                ' combos so this stays the location the grid was loaded for.
                Using Conn = New SqlConnection(gConnectionString)

                    'Open connection.
                    Conn.Open()

                    'Log the stocktake scan.
                    clsDbiInventory.StocktakeScan(Conn, cmbLocation.Value, strReceivedData)

                    'Close connection.
                    Conn.Close()

                End Using

            End If

        Catch ex As Exception

            'Log the error.
            clsGeneralMethods.WriteToLogFile("ReceivedData", ex.Message)

            'Restart the scanner to help with memory leaks when this fails.
            scScanner.Unload()
            ' Pending window messages are processed between unload and reload of the scanner.
            Application.DoEvents()
            scScanner.Load(2000)

        Finally

            'Make sure that the scanner is enabled.
            scScanner.Enable()

        End Try


    End Sub

#End Region

#Region " Controls "

#Region "Load Combo Boxes"
    ''' <summary>
    ''' Site must load first because the location list is filtered by cmbSite.Value.
    ''' </summary>
    Private Sub PopulateComboBoxes()

        'Load
        PopulateSite()
        PopulateLocation()

    End Sub

#Region "Site Combo Box"
    Private Sub PopulateSite()

        'Populate site list.
        Dim dsT As DataSet = clsDatabaseFunctions.SiteGetDataset("")

        If dsT.Tables(0).Rows.Count > 0 Then
            cmbSite.DataSource = dsT
            cmbSite.ValueMember = "SiteID"
            cmbSite.DisplayMember = "SiteName"
            cmbSite.DataBind()
        Else
            cmbSite.DataSource = Nothing
            cmbSite.Value = Nothing
        End If

        ' gSiteID takes priority over g_lngSiteID; setting Value raises cmbSite_ValueChanged,
        ' which reloads locations and saves DefaultSite.
        If gSiteID > 0 Then
            cmbSite.Value = gSiteID
        ElseIf g_lngSiteID > 0 Then
            cmbSite.Value = g_lngSiteID
        End If
    End Sub

    ''' <summary>
    ''' Column indexes assume SiteGetDataset returns the ID first and the name second.
    ''' </summary>
    Private Sub cmbSite_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbSite.InitializeLayout

        '~~~Cmb(Site) Initialize Layout
        cmbSite.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbSite.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Site Name"

    End Sub

#End Region

#Region "Location Combo Box"
    Private Sub PopulateLocation()

        'Populate location list.
        Dim dsT As DataSet = clsDatabaseFunctions.LocationGetDatasetBySiteID(cmbSite.Value, True)

        If dsT.Tables(0).Rows.Count > 0 Then
            cmbLocation.DataSource = dsT
            cmbLocation.ValueMember = "LocationID"
            cmbLocation.DisplayMember = "LocationName"
            cmbLocation.DataBind()
        Else
            cmbLocation.DataSource = Nothing
            cmbLocation.Value = Nothing
        End If

        ' If no location shows after rebinding, both stored IDs are cleared, so the restore below
        ' is skipped.
        If String.IsNullOrEmpty(cmbLocation.Text) Then
            gLocationID = 0
            g_lngLocationID = 0
        End If

        If gLocationID > 0 Then
            cmbLocation.Value = gLocationID
        ElseIf g_lngLocationID > 0 Then
            cmbLocation.Value = g_lngLocationID
        End If

    End Sub

    Private Sub cmbLocation_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbLocation.InitializeLayout

        '~~~Cmb(Location) Initialize Layout
        cmbLocation.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbLocation.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Location Name"
        ' Hides the third column by index, so the dataset's column order must not change.
        cmbLocation.DisplayLayout.Bands(0).Columns(2).Hidden = True

    End Sub
#End Region

#End Region

#Region "Site Combo Box"
    Private Sub cmbSite_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSite.ValueChanged

        PopulateLocation()
        cmbLocation.ResetText()

        'Configuration set and save
        g_lngSiteID = cmbSite.Value
        clsAppconfigSettings.WriteSetting("DefaultSite", g_lngSiteID)

    End Sub
#End Region

#Region "Location Combo Box"
    Private Sub cmbLocation_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLocation.ValueChanged

        ' With no location shown, 0 is stored and saved as DefaultLocation.
        If String.IsNullOrEmpty(cmbLocation.Text) Then
            gLocationID = 0
            g_lngLocationID = 0
        Else
            g_lngLocationID = cmbLocation.Value
        End If

        'Configuration set and save
        clsAppconfigSettings.WriteSetting("DefaultLocation", g_lngLocationID)

    End Sub

#End Region

#Region "Load Grid"
    Private Sub PopulateDG()
        'Populate the grid.
        dg.DataSource = clsDbiInventory.Stocktake(cmbLocation.Value)
        dg.DataBind()

        ' The navigator is attached only after the grid has a data source; the designer leaves
        ' MyGrid as Nothing.
        gridNav.MyGrid = dg
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' Every key here must exist in the Stocktake result, or the column lookup throws.
        dg.DisplayLayout.Bands(0).Columns("InventoryID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemNo").Width = 100
        dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("SerialNumber").Width = 200
        dg.DisplayLayout.Bands(0).Columns("SerialNumber").Header.Caption = "SerialNumber"
        dg.DisplayLayout.Bands(0).Columns("SerialNumber").CellActivation = Activation.NoEdit

        dg.DisplayLayout.Bands(0).Columns("InventoryItemTrackingSelect").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("Quantity").Width = 80
        dg.DisplayLayout.Bands(0).Columns("Quantity").Header.Caption = "Current"
        dg.DisplayLayout.Bands(0).Columns("Quantity").CellActivation = Activation.NoEdit

        dg.DisplayLayout.Bands(0).Columns("InventoryInStockQty").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("InventoryItemTrackingID").Hidden = True
    End Sub

#End Region

#End Region

#Region " Click Events "
    Private Sub frmPalletView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        PopulateComboBoxes()

    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) _
    Handles UltraExplorerBar1.ItemClick

        Try
            ' Matching is on item Text, not Key, so renaming an item's text changes which branch
            ' runs.
            Select Case e.Item.Text
                Case "Insert"
                    ' gPalletID is the only value passed to frmPalletAddEdit: 0 for Insert, the
                    ' active row's first cell for Update and Remove.
                    gPalletID = 0
                    Dim frm = New frmPalletAddEdit
                    frm.ShowDialog()
                Case "Update"
                    gPalletID = dg.ActiveRow.Cells(0).Value
                    Dim frm = New frmPalletAddEdit
                    frm.ShowDialog()
                Case "Remove"
                    gPalletID = dg.ActiveRow.Cells(0).Value
                    clsDatabaseFunctions.PalletDelete(gPalletID)
            End Select

            'After select and edit refresh.
            PopulateDG()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click


        Dim strError As String = ""

        'Check if all combo boxes have values.
        If cmbLocation.Value = Nothing Then
            MessageBox.Show("Location have not been selected. Please select a location...")
            Exit Sub
        End If

        'Load the barcode scanner.
        strError = scScanner.Load(2000)

        If String.IsNullOrEmpty(strError) = False Then
            'Error connecting to scanner.
            lblInstruction.Text = "Cannot connect scanner. Check hardware..."
        Else
            'Display Start instructions.
            lblInstruction.Text = "Start scanning item...Or serial number..."
        End If
        ' The combos stay locked even when the scanner fails to load, and nothing here enables
        ' them again.
        cmbSite.Enabled = False
        cmbLocation.Enabled = False

        'Populate Stock
        PopulateDG()

    End Sub

#End Region

End Class
