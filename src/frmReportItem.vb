Public Class frmReportItem
    Private frmParent As System.Windows.Forms.Form = Nothing

    Public Sub New(ByRef frm As System.Windows.Forms.Form)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm
    End Sub

    Private Sub frmReportItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Replaces the designer's Maximized setting to match the parent; frmParent must not be
        ' Nothing, or this throws.
        If (frmParent.WindowState = FormWindowState.Maximized) Then
            MyBase.WindowState = FormWindowState.Maximized
        Else
            MyBase.WindowState = FormWindowState.Normal
        End If
        Call PopulateComboBoxes()
    End Sub

    Private Sub PopulateComboBoxes()
        Call PopulateCategory()
        Call PopulateItemType()
    End Sub

    Private Sub PopulateCategory()
        Dim ds As DataSet

        ds = clsDatabaseFunctions.iCategoryGetDataset()
        cmbCategory.DataSource = ds
        cmbCategory.ValueMember = "CategoryID"
        cmbCategory.DisplayMember = "CategoryDescription"
        cmbCategory.DataBind()

        ' Only a positive gCategoryID preselects a category; zero or below leaves nothing
        ' selected.
        If (gCategoryID > 0) Then
            cmbCategory.Value = gCategoryID
        End If
    End Sub

    Private Sub cmbCategory_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbCategory.InitializeLayout
        Me.cmbCategory.DisplayLayout.Bands(0).Columns(0).Hidden = True
        Me.cmbCategory.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Category"
    End Sub

    Private Sub PopulateItemType()
        cmbItemType.DataSource = clsGeneralMethods.getItemTypeTable()
    End Sub

    Private Sub cmbItemType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbItemType.InitializeLayout
        Me.cmbItemType.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Type"
    End Sub

    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click

        Dim frm As frmReportsViewer

        ' The viewer reads these globals, so all must be assigned before it opens.
        gItemNo = txtItemNo.Text
        ' Text is the displayed entry, so the category description is stored rather than the
        ' CategoryID value.
        gCategory = cmbCategory.Text
        gCategoryNo = txtCategoryNo.Text
        gType = cmbItemType.Text
        gItemAltNo = txtAltNo.Text
        gDescription = txtDescription.Text
        ' CStr of a Boolean stores "True" or "False", so the viewer receives text, not a Boolean.
        gInactive = CStr(chkInactive.Checked)

        frm = New frmReportsViewer
        frm.ShowDialog()
    End Sub
End Class
