Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports CyrofenInventoryBusinessFramework

Public Class frmReportInventory
    Dim frmParent As Form = Nothing

    ''' <summary>
    ''' frm must not be Nothing, because Load reads its WindowState.
    ''' </summary>
    Public Sub New(ByRef frm As Form)
        ' This call is required by the designer.
        InitializeComponent()
        frmParent = frm
        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub frmReportInventory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

        Call PopulateComboBoxes()

    End Sub

    Private Sub PopulateComboBoxes()
        Call PopulateCategory()
        Call PopulateSite()
        ' Must run after PopulateSite, because the location list is loaded for whatever site
        ' cmbSite now holds.
        Call PopulateLocation()
        cmbQtyFilter.DataSource = PopulateQtyFilter()
        ' Default operator; it must match one of the rows in PopulateQtyFilter.
        cmbQtyFilter.Text = ">="
    End Sub

    Private Sub PopulateCategory()
        Dim ds As DataSet = Nothing
        ds = clsDbiCategory.GetDataSetSort("CategoryDescription")
        ' When there are no rows, the combo is unbound and its value cleared.
        If ds.Tables(0).Rows.Count > 0 Then
            cmbCategory.DataSource = ds
            cmbCategory.ValueMember = "CategoryID"
            cmbCategory.DisplayMember = "CategoryDescription"
            cmbCategory.DataBind()
        Else
            cmbCategory.DataSource = Nothing
            cmbCategory.Value = Nothing
        End If

    End Sub
    Private Sub cmbCategory_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbCategory.InitializeLayout
        ' Hides by position, so this depends on the ID being the first column of the dataset.
        cmbCategory.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbCategory.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Category"
        cmbCategory.DisplayLayout.Bands(0).Columns(1).Width = 300
    End Sub

    Private Sub PopulateSite()
        Dim ds As DataSet = Nothing
        ds = clsDatabaseFunctions.SiteGetDataset("")
        If ds.Tables(0).Rows.Count > 0 Then
            cmbSite.DataSource = ds
            cmbSite.ValueMember = "SiteID"
            cmbSite.DisplayMember = "SiteName"
            cmbSite.DataBind()
        Else
            cmbSite.DataSource = Nothing
            cmbSite.Value = Nothing
        End If
        ' Preselects the site from the last run. Setting Value also raises cmbSite_ValueChanged,
        ' which reloads the locations.
        If gSiteID > 0 Then
            cmbSite.Value = gSiteID
        End If
    End Sub

    Private Sub cmbSite_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbSite.InitializeLayout
        cmbSite.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbSite.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Site Name"
    End Sub

    Private Sub PopulateLocation()
        Dim ds As DataSet = Nothing
        ' With no site selected, CLng(Nothing) gives 0.
        ds = clsDatabaseFunctions.LocationGetDatasetBySiteID(CLng(cmbSite.Value), True)
        If ds.Tables(0).Rows.Count > 0 Then
            cmbLocation.DataSource = ds
            cmbLocation.ValueMember = "LocationID"
            cmbLocation.DisplayMember = "LocationName"
            cmbLocation.DataBind()
        Else
            cmbLocation.DataSource = Nothing
            cmbLocation.Value = Nothing
        End If

    End Sub

    Private Sub cmbLocation_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbLocation.InitializeLayout
        ' Column indexes follow the dataset's column order, so reordering that query shifts what
        ' is hidden.
        cmbLocation.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbLocation.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Location Name"
        cmbLocation.DisplayLayout.Bands(0).Columns(2).Hidden = True
    End Sub

    Private Function PopulateQtyFilter() As DataTable
        Dim tab As DataTable = Nothing
        tab = New DataTable("QtyFilter")
        'Create Columns
        Dim column As DataColumn = Nothing
        column = New DataColumn()
        column.DataType = System.Type.GetType("System.String")
        column.ColumnName = "Filter"
        column.AutoIncrement = False
        column.ReadOnly = False
        column.Unique = False
        tab.Columns.Add(column)
        'Create Rows
        Dim row As DataRow = Nothing
        row = tab.NewRow()
        row("Filter") = "="
        tab.Rows.Add(row)
        row = tab.NewRow()
        row("Filter") = ">"
        tab.Rows.Add(row)
        row = tab.NewRow()
        row("Filter") = "<"
        tab.Rows.Add(row)
        row = tab.NewRow()
        row("Filter") = ">="
        tab.Rows.Add(row)
        row = tab.NewRow()
        row("Filter") = "<="
        tab.Rows.Add(row)
        Return tab
    End Function

    Private Sub cmbSite_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSite.ValueChanged
        ' Clears the old site's location so it is not left showing after the reload.
        cmbLocation.ResetText()
        Call PopulateLocation()
    End Sub

    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click
        ' Also becomes the preselected site the next time this form loads.
        gSiteID = CLng(cmbSite.Value)
        gLocationID = CLng(cmbLocation.Value)
        ' Joins the operator and the number into one condition, e.g. ">=" and 10 give ">=10".
        g_strQuantityQuery = cmbQtyFilter.Text & txtQty.Value
        ' Stores the shown category text, not the CategoryID.
        gCategory = cmbCategory.Text

        Dim frmViewer As New frmReportsViewer
        frmViewer.ShowDialog()
    End Sub


End Class
