''' <summary>
''' The start screen: the stock held at a site and location, filtered by item number and
''' description. frmMainParent opens it in its right-hand panel and fits dg and gridNav to its height.
''' </summary>
Public Class frmInventoryView

#Region " Local Variables "
    Dim frmParent As Form = Nothing
#End Region

#Region "Constructors"

    ''' <summary>
    ''' Load reads frmParent's WindowState and Size, so the screen is built through this overload.
    ''' </summary>
    Public Sub New(ByRef frm As Form)
        MyBase.New()
        InitializeComponent()
        frmParent = frm
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region "Splitter"

    ''' <summary>
    ''' The distances held this session win; the saved ones only seed them while they are 0.
    ''' </summary>
    Private Sub ResizeSplitContainer()
        If g_intInventoryViewSplitterSize1 = 0 AndAlso clsAppconfigSettings.ReadSetting("frmInventoryView1") <> "" Then
            g_intInventoryViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmInventoryView1"))
        End If
        If g_intInventoryViewSplitterSize1 <> 0 Then SplitContainer1.SplitterDistance = g_intInventoryViewSplitterSize1

        If g_intInventoryViewSplitterSize2 = 0 AndAlso clsAppconfigSettings.ReadSetting("frmInventoryView2") <> "" Then
            g_intInventoryViewSplitterSize2 = CInt(clsAppconfigSettings.ReadSetting("frmInventoryView2"))
        End If
        If g_intInventoryViewSplitterSize2 <> 0 Then SplitContainer2.SplitterDistance = g_intInventoryViewSplitterSize2
    End Sub

    Private Sub frmInventoryView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        g_intInventoryViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmInventoryView1", CStr(g_intInventoryViewSplitterSize1))
        g_intInventoryViewSplitterSize2 = SplitContainer2.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmInventoryView2", CStr(g_intInventoryViewSplitterSize2))
    End Sub

    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeSplitContainer()
    End Sub

#End Region

    ''' <summary>
    ''' Shows or hides the side bar's groups and items from xFormMenu rows for this form's Name and
    ''' the user's privilege; the keys are "Inventory" and "Print".
    ''' </summary>
    Private Sub MenuPrivilege()
        Try
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            Dim ds As DataSet = clsDbxFormMenu.GetDataSet(New SqlClient.SqlParameter("@FormMenuName", Me.Name), _
                                                          New SqlClient.SqlParameter("@PrivilegeID", g_lngPrivilegeID), _
                                                          New SqlClient.SqlParameter("@FormMenuIsActive", True))
            For Each dr As DataRow In ds.Tables(0).Rows
                Dim strParent As String = CStr(dr("FormMenuParent"))
                Dim strChild As String = CStr(dr("FormMenuChild"))
                UltraExplorerBar1.Groups(strParent).Enabled = CBool(dr("FormMenuParentEnable"))
                UltraExplorerBar1.Groups(strParent).Visible = CBool(dr("FormMenuParentVisible"))
                If Not String.IsNullOrEmpty(strChild) Then
                    UltraExplorerBar1.Groups(strParent).Items(strChild).Visible = CBool(dr("FormMenuChildVisible"))
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmInventoryView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MenuPrivilege()

        ' Grid height is the parent's height less the filter box less 130, as frmMainParent's
        ' Resize sets it; the navigator sits 5 pixels under the grid.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
        dg.Size = New Size(dg.Size.Width, frmParent.Size.Height - UltraGroupBox2.Height - 130)
        gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)

        PopulateSite()
        PopulateDG()
    End Sub

#Region "Site and Location"

    ''' <summary>
    ''' The default site and location (gSiteID, gLocationID) are chosen at first.
    ''' </summary>
    Private Sub PopulateSite()
        cmbSite.DataSource = clsDatabaseFunctions.SiteGetDataset("")
        cmbSite.ValueMember = "SiteID"
        cmbSite.DisplayMember = "SiteName"
        cmbSite.DataBind()
        If gSiteID > 0 Then cmbSite.Value = gSiteID
        PopulateLocation()
        If gLocationID > 0 Then cmbLocation.Value = gLocationID
    End Sub

    ''' <summary>
    ''' The active locations of the chosen site; none while no site is chosen.
    ''' </summary>
    Private Sub PopulateLocation()
        cmbLocation.Value = Nothing
        cmbLocation.DataSource = clsDatabaseFunctions.LocationGetDatasetBySiteID(CLng(Val(cmbSite.Value)), True)
        cmbLocation.ValueMember = "LocationID"
        cmbLocation.DisplayMember = "LocationName"
        cmbLocation.DataBind()
    End Sub

    Private Sub cmbSite_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSite.ValueChanged
        PopulateLocation()
    End Sub

    Private Sub cmbSite_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbSite.InitializeLayout
        cmbSite.DisplayLayout.Bands(0).Columns("SiteID").Hidden = True
        cmbSite.DisplayLayout.Bands(0).Columns("SiteName").Header.Caption = "Site"
    End Sub

    Private Sub cmbLocation_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbLocation.InitializeLayout
        cmbLocation.DisplayLayout.Bands(0).Columns("LocationID").Hidden = True
        cmbLocation.DisplayLayout.Bands(0).Columns("LocationName").Header.Caption = "Location"
        cmbLocation.DisplayLayout.Bands(0).Columns("SiteID").Hidden = True
    End Sub

#End Region

#Region "Datagrid"

    ''' <summary>
    ''' The active stock at the chosen site and location of the items whose number and description
    ''' start with the filter's texts.
    ''' </summary>
    Private Sub PopulateDG()
        Try
            Dim ds As DataSet = clsDatabaseFunctions.InventoryGetDataset(txtItemNo.Text, txtDescription.Text, CLng(Val(cmbSite.Value)), CLng(Val(cmbLocation.Value)), True)
            dg.DataSource = ds
            gridNav.Visible = ds.Tables(0).Rows.Count > 0
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        With dg.DisplayLayout.Bands(0)
            .Columns("InventoryItemTrackingSelect").Hidden = True
            .Columns("InventoryID").Hidden = True
            .Columns("ItemID").Hidden = True
            .Columns("ItemNo").Header.Caption = "Item No"
            .Columns("InventoryInStockQty").Header.Caption = "In Stock Qty"
            .Columns("InventoryMinStockQty").Header.Caption = "Min Qty"
            .Columns("InventoryMaxStockQty").Header.Caption = "Max Qty"
            .Columns("InventoryReorderStockQty").Header.Caption = "Reorder Qty"
            .Columns("InventoryPackedQty").Header.Caption = "Packed Qty"
            .Columns("SiteName").Header.Caption = "Site"
            .Columns("LocationName").Header.Caption = "Location"
        End With
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG()
        txtItemNo.SelectAll()
    End Sub

#End Region

    ''' <summary>
    ''' Move works on the screen's site and location (gSiteID, gLocationID); Build and Print Label on the selected
    ''' row: gItemID (with gAssemblyKitID the kit or assembly to build) and gInventoryID.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Select Case e.Item.Key
            Case "Print"
                UltraPrintPreviewDialog1.ShowDialog()
            Case "Move"
                gSiteID = CLng(Val(cmbSite.Value))
                gLocationID = CLng(Val(cmbLocation.Value))
                Dim frmMove As New frmMoveInventory
                frmMove.ShowDialog()
                PopulateDG()
            Case "Build", "Print Label"
                If dg.ActiveRow Is Nothing Then
                    MessageBox.Show("Must select stock first....")
                    Exit Sub
                End If
                gItemID = CLng(dg.ActiveRow.Cells("ItemID").Value)
                gInventoryID = CLng(dg.ActiveRow.Cells("InventoryID").Value)
                If e.Item.Key = "Print Label" Then
                    Dim frmLabel As New frmPrintLabelQuantity("Inventory", "")
                    frmLabel.ShowDialog()
                ElseIf Array.IndexOf({"Kit", "Assembly"}, clsDatabaseFunctions.ItemGetType(gItemID)) < 0 Then
                    MessageBox.Show("Only a kit or an assembly can be built.")
                Else
                    ' frmBuilt leaves g_blnShowExit False and the number to build in gAssemblyKitQty when Built
                    ' goes through; BuildKit then takes the parts from stock and adds the kits to this row.
                    gAssemblyKitID = gItemID
                    g_blnShowExit = True
                    Dim frmBuild As New frmBuilt
                    frmBuild.ShowDialog()
                    If Not g_blnShowExit AndAlso gAssemblyKitQty > 0 Then MessageBox.Show(clsDatabaseFunctions.BuildKit(gInventoryID, gItemID, gAssemblyKitQty))
                    PopulateDG()
                End If
        End Select
    End Sub

End Class
