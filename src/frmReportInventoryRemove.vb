Imports System
Imports CyrofenInventoryBusinessFramework
Imports System.Data
Imports Microsoft.Office.Interop.Excel
Imports Infragistics.Win.UltraWinGrid

Public Class frmReportInventoryRemove
    Dim frmParent As Form = Nothing

    Sub New(ByRef frm As Form)
        MyBase.New()
        InitializeComponent()
        '--store reference of previous form
        frmParent = frm
    End Sub
    Private Sub PopulateComboBoxes()
        PopulateContact()
    End Sub
    Public Sub PopulateContact()
        Try
            Dim dsContact As DataSet = clsDatabaseFunctions.ContactGetFromCompanyIDDataset(ApplicationVariables.gInternalCompanyID)
            cmbContact.DataSource = dsContact.Tables(0)
            cmbContact.ValueMember = "ContactID"
            cmbContact.DisplayMember = "ContactLastName"
            cmbContact.DataBind()
        Catch ex As Exception
            ' The error is shown, not thrown, so the form still opens with an empty contact list.
            MessageBox.Show("PopulateCheckInContact :" + ex.Message)
        End Try
    End Sub
    Private Sub cmbContact_InitializeLayout1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContact.InitializeLayout
        ' Columns are hidden by position, so this depends on the column order of the contact
        ' dataset. Fewer than 16 columns makes the index fail.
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
    Private Sub frmReportInventoryRemove_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' frmParent must not be Nothing here. The designer state is overridden so this form
        ' matches its parent.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

        PopulateComboBoxes()
        rdRemoveContact.Checked = True
    End Sub
    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click
        ' Every filter is copied into shared application variables before the viewer is opened.
        ' CLng and CDate throw if the combo or date values cannot be converted.
        ApplicationVariables.gContact = clsDbxContacts.GetName(CLng(cmbContact.Value))
        ApplicationVariables.gFromDate = CDate(dFrom.Value)
        ApplicationVariables.gToDate = CDate(dTo.Value)
        ApplicationVariables.gItemNo = txtItemNo.Text
        ApplicationVariables.g_strRemoveName = txtName.Text
        ApplicationVariables.g_strSerialNumber = txtSerialNumber.Text
        ' With only two radio buttons, anything other than contact runs the job report.
        If rdRemoveContact.Checked = True Then
            ApplicationVariables.gRptFileName = "\Reports\rptInventoryRemove.rpt"
        Else
            ApplicationVariables.gRptFileName = "\Reports\rptInventoryRemoveJob.rpt"
        End If

        Dim frm As New frmReportsViewer
        frm.ShowDialog()
    End Sub

End Class
