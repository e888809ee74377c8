Imports System.Data.SqlClient
Imports ApplicationVariables
Imports Infragistics.Win.UltraWinGrid

Public Class frmReportInventoryCheckIn


    Private frmParent As Form = Nothing

    Public Sub New(ByRef frm As Form)
        InitializeComponent()
        frmParent = frm
    End Sub

#Region " frm Events "

    Private Sub frmReportInventoryCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Follows the parent's window state. The designer sets Maximized, and this overrides it.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
        PopulateComboBoxes()
    End Sub

#End Region

#Region " Business Logic "

    Private Sub PopulateComboBoxes()
        Populate_cmbJob()
        Populate_cmbName()
    End Sub

    Public Sub PopulateContact()
        Try
            Dim ds As DataSet
            ds = clsDatabaseFunctions.ContactGetFromCompanyIDDataset(ApplicationVariables.gInternalCompanyID)
            cmbContact.DataSource = ds.Tables(0)
            cmbContact.ValueMember = "ContactID"
            cmbContact.DisplayMember = "ContactLastName"
            cmbContact.DataBind()
        Catch ex As Exception
            MessageBox.Show("PopulateCheckInContact :" & ex.Message)
        End Try
    End Sub

    Private Sub cmbContact_InitializeLayout1(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContact.InitializeLayout
        ' Columns are addressed by position, so this depends on the column order of the contact
        ' dataset.
        cmbContact.DisplayLayout.Bands(0).Columns(0).Header.Caption = "First Name"
        cmbContact.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Last Name"
        cmbContact.DisplayLayout.Bands(0).Columns(2).Hidden = True
        cmbContact.DisplayLayout.Bands(0).Columns(3).Hidden = True
    End Sub


    Private Sub Populate_cmbJob()
        Dim ds As New DataSet
        ' The dates are passed as yyyy-MM-dd text and padded here to 00:00:00 and 23:59:59, so
        ' both end days count in full. A one-day range covers that whole day. Style 102 reads the
        ' yyyy-MM-dd text.
        Dim strSQL As String = "SELECT iInventoryCheckIn.JobID, iJob.JobNo, iJob.JobDescription " & _
                                "FROM iJob INNER JOIN iInventoryCheckIn ON iJob.JobID = iInventoryCheckIn.JobID " & _
                                "WHERE (iInventoryCheckIn.InventoryCheckInDate BETWEEN CONVERT(DATETIME, @FromDate + ' 00:00:00', 102) " & _
                                "AND CONVERT(DATETIME, @ToDate + ' 23:59:59', 102)) " & _
                                "GROUP BY iInventoryCheckIn.JobID, iJob.JobNo, iJob.JobDescription " & _
                                "ORDER BY iJob.JobNo"

        Using cn As New SqlConnection(gConnectionString)
            Dim cm As New SqlCommand(strSQL, cn)
            ' The format drops any time part the editor holds, so the query sets the day bounds
            ' itself.
            cm.Parameters.AddWithValue("@FromDate", Format(dFrom.Value, "yyyy-MM-dd"))
            cm.Parameters.AddWithValue("@ToDate", Format(dTo.Value, "yyyy-MM-dd"))
            cn.Open()
            Dim da As New SqlDataAdapter(cm)
            da.Fill(ds, "tTransactions")
            cn.Close()
        End Using

        cmbJob.DataSource = ds.Tables(0)
        cmbJob.ValueMember = "JobID"
        cmbJob.DisplayMember = "JobNo"
        cmbJob.DataBind()
    End Sub

    Private Sub cmbJob_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbJob.InitializeLayout
        cmbJob.DisplayLayout.Bands(0).Columns("JobID").Hidden = True
        cmbJob.DisplayLayout.Bands(0).Columns("JobNo").Header.Caption = "Job Number"
        cmbJob.DisplayLayout.Bands(0).Columns("JobDescription").Header.Caption = "Job Description"
    End Sub
    Private Sub Populate_cmbName()
        Dim ds As New DataSet
        ' The 'Name :' prefix is stripped and grouped on the same expression, so each bare name
        ' appears once. Only check-ins with JobID = 0 are listed.
        Dim strSQL As String = "SELECT REPLACE(InventoryCheckInFrom, 'Name :', '') AS CheckInName " & _
                               "FROM iInventoryCheckIn " & _
                               "WHERE (iInventoryCheckIn.InventoryCheckInDate BETWEEN CONVERT(DATETIME, @FromDate + ' 00:00:00', 102) " & _
                               "AND CONVERT(DATETIME, @ToDate + ' 23:59:59', 102)) " & _
                               "AND (JobID = 0) " & _
                               "GROUP BY REPLACE(InventoryCheckInFrom, 'Name :', '') " & _
                               "ORDER BY CheckInName"

        Using cn As New SqlConnection(gConnectionString)
            Dim cm As New SqlCommand(strSQL, cn)
            cm.Parameters.AddWithValue("@FromDate", Format(dFrom.Value, "yyyy-MM-dd"))
            cm.Parameters.AddWithValue("@ToDate", Format(dTo.Value, "yyyy-MM-dd"))
            cn.Open()
            Dim da As New SqlDataAdapter(cm)
            da.Fill(ds, "tTransactions")
            cn.Close()
        End Using


        cmbName.DataSource = ds.Tables(0)
        cmbName.ValueMember = "CheckInName"
        cmbName.DisplayMember = "CheckInName"
        cmbName.DataBind()
    End Sub


    Private Sub cmbName_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbName.InitializeLayout
        cmbName.DisplayLayout.Bands(0).Columns("CheckInName").Header.Caption = "Name"
    End Sub
#End Region

#Region " Control Events "

    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click
        ' These globals are set before the modal viewer opens.
        gContact = cmbContact.Text
        gFromDate = CDate(dFrom.Value)
        gToDate = CDate(dTo.Value)
        ' Text is taken, not Value, so the report gets the job number as shown, or an empty string
        ' when nothing is picked.
        g_strJobNumber = cmbJob.Text
        g_strName = cmbName.Text

        Dim frm As New frmReportsViewer
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Each date change reruns both queries, so editing both dates queries twice.
    ''' </summary>
    Private Sub dFrom_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dFrom.ValueChanged
        Populate_cmbJob()
        Populate_cmbName()
    End Sub
    Private Sub dTo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dTo.ValueChanged
        Populate_cmbJob()
        Populate_cmbName()
    End Sub

#End Region

End Class
