Public Class frmReportInventoryItem
    Dim frmParent As Form = Nothing
    Public Sub New(ByRef frm As System.Windows.Forms.Form)

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        frmParent = frm
    End Sub

    Private Sub frmReportInventoryItem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' frmParent comes from the constructor and must not be Nothing here.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

        Call PopulateComboBoxes()
    End Sub

    Private Sub PopulateComboBoxes()

        Call PopulateSite()
        ' Must run after PopulateSite because the locations are loaded for cmbSite.Value. Setting
        ' the site value also raises ValueChanged, which reloads the locations.
        Call PopulateLocation()

        Me.cmbQtyFilter.DataSource = PopulateQtyFilter()
        ' The default text has to match one of the rows built in PopulateQtyFilter.
        Me.cmbQtyFilter.Text = ">="

    End Sub

    Private Sub PopulateSite()
        Dim DS As DataSet = clsDatabaseFunctions.SiteGetDataset("")
        If DS.Tables(0).Rows.Count > 0 Then
            Me.cmbSite.DataSource = DS
            Me.cmbSite.ValueMember = "SiteID"
            Me.cmbSite.DisplayMember = "SiteName"
            Me.cmbSite.DataBind()
        Else
            Me.cmbSite.DataSource = Nothing
            Me.cmbSite.Value = Nothing
        End If

        'set the dropdown to the default site
        If gSiteID > 0 Then
            Me.cmbSite.Value = gSiteID
        End If

    End Sub
    Private Sub cmbSite_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbSite.InitializeLayout
        Me.cmbSite.DisplayLayout.Bands(0).Columns(0).Hidden = True
        Me.cmbSite.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Site Name"
    End Sub
    Private Sub PopulateLocation()
        ' With no site selected this asks for site 0, since CLng(Nothing) is 0.
        Dim DS As DataSet = clsDatabaseFunctions.LocationGetDatasetBySiteID(CLng(Me.cmbSite.Value), True)
        If DS.Tables(0).Rows.Count > 0 Then
            Me.cmbLocation.DataSource = DS
            Me.cmbLocation.ValueMember = "LocationID"
            Me.cmbLocation.DisplayMember = "LocationName"
            Me.cmbLocation.DataBind()

        Else
            Me.cmbLocation.DataSource = Nothing
            Me.cmbLocation.Value = Nothing
        End If

        ' The stored location is applied again after every reload, including one caused by a site
        ' change.
        If gLocationID > 0 Then
            Me.cmbLocation.Value = gLocationID
        End If

    End Sub
    Private Sub cmbLocation_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbLocation.InitializeLayout
        ' This relies on the dataset's column order: column 0 and column 2 are hidden, and column
        ' 1 is the name.
        Me.cmbLocation.DisplayLayout.Bands(0).Columns(0).Hidden = True
        Me.cmbLocation.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Location Name"
        Me.cmbLocation.DisplayLayout.Bands(0).Columns(2).Hidden = True
    End Sub

    Private Function PopulateQtyFilter() As DataTable
        Dim newTable As DataTable = New DataTable("QtyFilter")
        Dim column As DataColumn
        Dim row As DataRow

        ' Create Filter column.
        column = New DataColumn()
        column.DataType = Type.GetType("System.String")
        column.ColumnName = "Filter"
        column.AutoIncrement = False
        column.[ReadOnly] = False
        column.Unique = False
        ' Add the Column to the DataColumnCollection.
        newTable.Columns.Add(column)

        row = newTable.NewRow()
        row("Filter") = "="
        newTable.Rows.Add(row)

        row = newTable.NewRow()
        row("Filter") = ">"
        newTable.Rows.Add(row)

        row = newTable.NewRow()
        row("Filter") = "<"
        newTable.Rows.Add(row)

        row = newTable.NewRow()
        row("Filter") = ">="
        newTable.Rows.Add(row)

        row = newTable.NewRow()
        row("Filter") = "<="
        newTable.Rows.Add(row)

        Return newTable

    End Function

    Private Sub cmbSite_ValueChanged(sender As Object, e As EventArgs) Handles cmbSite.ValueChanged
        Call PopulateLocation()
    End Sub

    Private Sub btnRunReport_Click(sender As Object, e As EventArgs) Handles btnRunReport.Click
        ' Stored as the current filter values before the viewer opens. An empty combo gives 0,
        ' since CLng(Nothing) is 0.
        gSiteID = CLng(Me.cmbSite.Value)
        gLocationID = CLng(Me.cmbLocation.Value)
        gItemNo = Me.txtItemNo.Text

        Dim frm As frmReportsViewer = New frmReportsViewer
        frm.ShowDialog()
    End Sub

End Class
