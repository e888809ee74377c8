Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient

Public Class frmReportInventoryCheckOut

    Dim frmParent As Form = Nothing

    Public Sub New(ByRef frm As Form)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm

    End Sub

    Private Sub frmReportInventoryCheckOut_Load( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' Matches the parent's window state. frmParent must be set by the constructor.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

        PopulateComboBoxes()

    End Sub

    Private Sub PopulateComboBoxes()

        PopulateContact()
        Populate_cmbName()
        Populate_cmbJob()

    End Sub

#Region "Populate cmbContact"
    Sub PopulateContact()
        Try
            Dim dsContact As DataSet = clsDatabaseFunctions.ContactGetFromCompanyIDDataset(gInternalCompanyID)
            cmbContact.DataSource = dsContact.Tables(0)
            cmbContact.ValueMember = "ContactID"
            cmbContact.DisplayMember = "ContactLastName"
            cmbContact.DataBind()

        Catch ex As Exception
            MessageBox.Show("PopulateCheckInContact :" + ex.Message)
        End Try

    End Sub
    Private Sub cmbContact_InitializeLayout1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContact.InitializeLayout
        ' Columns are addressed by position, so these captions rely on the column order of the
        ' contact dataset.
        cmbContact.DisplayLayout.Bands(0).Columns(0).Header.Caption = "First Name"
        cmbContact.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Last Name"
        cmbContact.DisplayLayout.Bands(0).Columns(2).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(3).Hidden = True
    End Sub

#End Region

#Region "Populate cmbJob"

    Private Sub Populate_cmbJob()
        Dim SQLstring As String
        Dim SQLcomm As SqlCommand
        Dim dtJob As New DataSet

        ' Only check-outs not yet returned and with a non-empty job number are listed. A job
        ' appears once per such row.
        SQLstring = "SELECT InventoryCheckOutJobNo" + _
                        " FROM iInventoryCheckOut" + _
                        " WHERE (InventoryCheckOutIsReturn = 0) AND (NOT (InventoryCheckOutJobNo = N''))" + _
                        " ORDER BY InventoryCheckOutJobNo"
        Using cmd1 As New SqlConnection(gConnectionString)

            SQLcomm = New SqlCommand(SQLstring, cmd1)
            cmd1.Open()

            Dim da As New SqlDataAdapter(SQLcomm)
            da.Fill(dtJob, "tTransactions")
            cmd1.Close()
        End Using

        cmbJob.DataSource = dtJob.Tables(0)
        cmbJob.ValueMember = "InventoryCheckOutJobNo"
        cmbJob.DisplayMember = "InventoryCheckOutJobNo"
        cmbJob.DataBind()

    End Sub

    Private Sub cmbJob_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbJob.InitializeLayout

        With cmbJob.DisplayLayout
            ' The column name must match the one selected in Populate_cmbJob.
            .Bands(0).Columns("InventoryCheckOutJobNo").Header.Caption = "Job Number"
        End With
    End Sub
    

#End Region

#Region "Populate cmbName"
    Private Sub Populate_cmbName()
        Dim SQLstring As String
        Dim SQLcomm As SqlCommand
        Dim dtName As New DataSet

        ' CheckName joins first and last name as "First, Last". There is no DISTINCT, so a person
        ' is listed once per open check-out row.
        SQLstring = "SELECT InventoryCheckOutFirstName, InventoryCheckOutLastName, InventoryCheckOutFirstName + N', ' + InventoryCheckOutLastName AS CheckName" + _
                        " FROM iInventoryCheckOut" + _
                        " WHERE (InventoryCheckOutIsReturn = 0) AND (NOT (InventoryCheckOutFirstName = N''))" + _
                        " ORDER BY CheckName"
        Using cmd1 As New SqlConnection(gConnectionString)

            SQLcomm = New SqlCommand(SQLstring, cmd1)
            cmd1.Open()

            Dim da As New SqlDataAdapter(SQLcomm)
            da.Fill(dtName, "tTransactions")
            cmd1.Close()
        End Using

        cmbName.DataSource = dtName.Tables(0)
        ' The value is the first name only, so the name filter passed on carries the first name,
        ' while CheckName is just the text shown.
        cmbName.ValueMember = "InventoryCheckOutFirstName"
        cmbName.DisplayMember = "CheckName"
        cmbName.DataBind()

    End Sub

    Private Sub cmbName_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbName.InitializeLayout

        With cmbName.DisplayLayout
            .Bands(0).Columns("InventoryCheckOutFirstName").Header.Caption = "First Name"
            .Bands(0).Columns("InventoryCheckOutLastName").Header.Caption = "Last Name"
            ' Hidden from the drop-down, but it is still the DisplayMember shown in the edit box.
            .Bands(0).Columns("CheckName").Hidden = True
        End With
    End Sub
#End Region

    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click

        ' The report viewer reads these globals, so all of them must be set before it is shown.
        gContact = cmbContact.Text
        gFromDate = dFrom.Value
        gToDate = dTo.Value
        ' Checked means the date range applies to the check-out date, unchecked to the due date.
        g_blnCheckOutDate = chkCheckOutDate.Checked
        g_strJobNumber = cmbJob.Value
        g_strName = cmbName.Value

        Dim frmReportsViewer As New frmReportsViewer

        frmReportsViewer.ShowDialog()


    End Sub

    Private Sub chkCheckOutDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckOutDate.CheckedChanged
        If chkCheckOutDate.Checked = True Then
            lblCheckOutFrom.Text = "Check Out Date From :"
            lblCheckOutTo.Text = "Check Out Date To :"
        Else
            lblCheckOutFrom.Text = "Due Date From :"
            lblCheckOutTo.Text = "Due Date To :"
        End If
    End Sub
End Class
