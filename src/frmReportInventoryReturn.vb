Public Class frmReportInventoryReturn
    Private frmParent As System.Windows.Forms.Form = Nothing
    Public Sub New(ByRef frm As Form)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm
    End Sub
    Private Sub PopulateComboBoxes()
        PopulateContact()
    End Sub
    Sub PopulateContact()
        Try
            ' Any error, such as a result with no tables, is shown in a message box and leaves the
            ' list unbound.
            Dim dsContact As DataSet = clsDatabaseFunctions.ContactGetFromCompanyIDDataset(gInternalCompanyID)
            Me.cmbContact.DataSource = dsContact.Tables(0)
            Me.cmbContact.ValueMember = "ContactID"
            Me.cmbContact.DisplayMember = "ContactLastName"
            Me.cmbContact.DataBind()

        Catch ex As Exception
            MessageBox.Show("PopulateCheckInContact :" & ex.Message)
        End Try


    End Sub
    Private Sub cmbContact_InitializeLayout1(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContact.InitializeLayout
        ' Columns are hidden by position, so the contact table needs at least 16 columns in this
        ' order; only columns 3 and 4 stay visible.
        Me.cmbContact.DisplayLayout.Bands(0).Columns(0).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(1).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(2).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(3).Header.Caption = "First Name"
        Me.cmbContact.DisplayLayout.Bands(0).Columns(4).Header.Caption = "Last Name"
        Me.cmbContact.DisplayLayout.Bands(0).Columns(5).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(6).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(7).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(8).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(9).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(10).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(11).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(12).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(13).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(14).Hidden = True
        Me.cmbContact.DisplayLayout.Bands(0).Columns(15).Hidden = True
    End Sub
    Private Sub frmReportInventoryReturn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' frmParent must not be Nothing; the window state copies the parent's and replaces the
        ' designer's Maximized default.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click
        ' The job number travels through a global, set before the modal viewer opens, and is
        ' passed as typed, even empty.
        g_strJobNumber = Me.txtJobNumber.Text

        Dim frm As New frmReportsViewer
        frm.ShowDialog()

    End Sub
End Class
