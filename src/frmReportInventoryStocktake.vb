Imports CyrofenInventoryBusinessFramework

Public Class frmReportInventoryStocktake

    Private frmParent As System.Windows.Forms.Form = Nothing

    Public Sub New(ByRef frm As System.Windows.Forms.Form)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm

    End Sub

    Private Sub PopulateComboBoxes()

        PopulateContact()

    End Sub

    Public Sub PopulateContact()

        Try

            Dim ds As DataSet = clsDatabaseFunctions.ContactGetFromCompanyIDDataset(ApplicationVariables.gInternalCompanyID)
            cmbContact.DataSource = ds.Tables(0)
            cmbContact.ValueMember = "ContactID"
            cmbContact.DisplayMember = "ContactLastName"
            cmbContact.DataBind()

        Catch ex As Exception
            ' Errors are only shown, so the form still loads with an unbound contact list.
            MessageBox.Show("PopulateCheckInContact :" + ex.Message)
        End Try

    End Sub

    Private Sub cmbContact_InitializeLayout1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContact.InitializeLayout

        ' Columns are hidden by position, so this depends on the contact dataset's column order
        ' and needs at least 16 columns; a shorter table throws here. Only columns 3 and 4 stay
        ' visible.
        cmbContact.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(1).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(2).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(3).Header.Caption = "First Name"
        cmbContact.DisplayLayout.Bands(0).Columns(4).Header.Caption = "Last Name"
        cmbContact.DisplayLayout.Bands(0).Columns(5).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(6).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(7).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(8).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(9).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(10).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(11).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(12).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(13).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(14).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(15).Hidden = True

    End Sub

    Private Sub frmReportInventoryStocktake_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'match the parent window's maximised state
        If frmParent.WindowState = FormWindowState.Maximized Then

            Me.WindowState = FormWindowState.Maximized

        Else

            Me.WindowState = FormWindowState.Normal

        End If

        PopulateComboBoxes()

        'default remove contact option
        rdRemoveContact.Checked = True

    End Sub

    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click

        ' No values are passed to the viewer directly; these shared ApplicationVariables must all
        ' be set before ShowDialog.
        ApplicationVariables.gFromDate = CDate(dFrom.Value)
        ApplicationVariables.gToDate = CDate(dTo.Value)
        ApplicationVariables.gItemNo = txtItemNo.Text
        ApplicationVariables.g_strItemDescription = txtDescription.Text

        ApplicationVariables.gRptFileName = "\Reports\rptInventoryStocktake.rpt"

        Dim frmReports As New frmReportsViewer
        ' ShowDialog blocks until the viewer closes, so the other Run button cannot overwrite the
        ' globals meanwhile.
        frmReports.ShowDialog()

    End Sub

    Private Sub btnRunDiscrepency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunDiscrepency.Click

        ' Only the dates and file name are set here, so gItemNo and g_strItemDescription keep
        ' whatever the last stocktake run stored.
        ApplicationVariables.gFromDate = CDate(dtDisFrom.Value)
        ApplicationVariables.gToDate = CDate(dtDisTo.Value)

        ApplicationVariables.gRptFileName = "\Reports\rptInventoryDiscrepency.rpt"

        Dim frmReports As New frmReportsViewer
        frmReports.ShowDialog()

    End Sub

End Class
