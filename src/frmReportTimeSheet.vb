Public Class frmReportTimeSheet
    Dim frmParent As Form

    Public Sub New(ByRef frm As Form)
        frmParent = Nothing
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmParent = frm
    End Sub

    Private Sub frmReportInventoryCheckIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any parent state other than Maximized, including Minimized, opens this form as Normal.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub
    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click
        gFromDate = CDate(dFrom.Value)
        gToDate = CDate(dTo.Value)
        g_strJobNumber = txtJobNo.Text
        g_strJobDescription = txtJobDescription.Text
        g_strName = txtEmployeeName.Text

        ' All shared values are set before the viewer is created, and ShowDialog keeps this form
        ' blocked until the viewer closes.
        gRptFileName = "\Reports\rptTimeSheet.rpt"
        Dim frm As New frmReportsViewer()
        frm.ShowDialog()

    End Sub

End Class
