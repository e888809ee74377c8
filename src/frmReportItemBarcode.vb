Public Class frmReportItemBarcode

    Dim frmParent As Windows.Forms.Form = Nothing

    ''' <summary>
    ''' frm must not be Nothing, because Load reads its WindowState.
    ''' </summary>
    Sub New(ByRef frm As Windows.Forms.Form)
        InitializeComponent()

        frmParent = frm
    End Sub

    Private Sub frmReportItemBarcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

        PopulateComboBoxes()

    End Sub
    Private Sub PopulateComboBoxes()
        PopulateCategory()
        PopulateItemType()

    End Sub
    Private Sub PopulateCategory()
        Dim ds As DataSet

        ds = clsDatabaseFunctions.iCategoryGetDataset

        cmbCategory.DataSource = ds
        cmbCategory.ValueMember = "CategoryID"
        cmbCategory.DisplayMember = "CategoryDescription"
        cmbCategory.DataBind()

        ' A value of zero or less leaves the category combo with no selection. Value is matched
        ' against the CategoryID column, so ValueMember must be set first.
        If gCategoryID > 0 Then
            cmbCategory.Value = gCategoryID
        End If

    End Sub
    Private Sub cmbCategory_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbCategory.InitializeLayout
        Me.cmbCategory.DisplayLayout.Bands(0).Columns(0).Hidden = True
        Me.cmbCategory.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Category"

    End Sub
    Private Sub PopulateItemType()
        Dim ds As DataTable

        ds = clsGeneralMethods.getItemTypeTable
        Me.cmbItemType.DataSource = ds

    End Sub
    Private Sub cmbItemType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbItemType.InitializeLayout
        Me.cmbItemType.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Type"

    End Sub
    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click

        gItemNo = Me.txtItemNo.Text
        ' Category and type are stored as the shown text, not the ID.
        gCategory = Me.cmbCategory.Text
        gCategoryNo = Me.txtCategoryNo.Text
        gType = Me.cmbItemType.Text
        gItemAltNo = Me.txtAltNo.Text
        gDescription = Me.txtDescription.Text
        gInactive = Me.chkInactive.Checked

        ' Every filter value is assigned before the viewer opens, and ShowDialog blocks until the
        ' viewer closes.
        Dim frm As New frmReportsViewer
        frm.ShowDialog()

    End Sub
End Class
