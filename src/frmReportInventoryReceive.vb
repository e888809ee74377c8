Public Class frmReportInventoryReceive

    Dim frmParent As Form = Nothing
    Public Sub New(ByRef frm As Form)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm

    End Sub

    Private Sub frmReportInventoryReceive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The form passed to New must not be Nothing.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

        PopulateComboBoxes()

    End Sub
    Private Sub PopulateComboBoxes()

        PopulateContact()

    End Sub
    Public Sub PopulateContact()
        ' - Description: 	Load contact for specific company		
        Try

            Dim DataSetContactsTable As DataSet = clsDatabaseFunctions.ContactGetFromCompanyIDDataset(gInternalCompanyID)

            cmbContact.DataSource = DataSetContactsTable.Tables(0)
            cmbContact.ValueMember = "ContactID"
            cmbContact.DisplayMember = "ContactLastName"

            cmbContact.DataBind()

        Catch ex As Exception
            MessageBox.Show("PopulateCheckInContact :" & ex.Message)
        End Try
    End Sub
    Private Sub cmbContact_InitializeLayout1(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContact.InitializeLayout
        ' - Description: 	name of contact		


        cmbContact.DisplayLayout.Bands(0).Columns(0).Header.Caption = "First Name"
        ' Columns are set by position, so a change in the column order of the contact query
        ' mislabels or hides the wrong columns.
        cmbContact.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Last Name"
        cmbContact.DisplayLayout.Bands(0).Columns(2).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(3).Hidden = True


    End Sub

    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click
        ' Stores the displayed last name, not the ContactID value member, so the report gets the
        ' text shown in the box.
        ApplicationVariables.gContact = cmbContact.Text
        ApplicationVariables.gFromDate = CDate(dFrom.Value)
        ApplicationVariables.gToDate = CDate(dTo.Value)
        ApplicationVariables.gItemNo = txtItemNo.Text
        ApplicationVariables.gPoNumber = txtPO.Text
        ApplicationVariables.g_strSerialNumber = txtSerialNumber.Text

        ' Every filter is written to the globals above before the viewer opens, because the viewer
        ' gets no other input.
        Dim frmReportsViewer As New frmReportsViewer

        frmReportsViewer.ShowDialog()
    End Sub
End Class
