Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Documents.Excel
Imports System.Drawing.Color


Public Class frmReportItemAllocation
    Dim frmParent As System.Windows.Forms.Form = Nothing

    Public Sub New(ByRef frm As Form)
        InitializeComponent()
        frmParent = frm
    End Sub

    Private Sub frmReportInventoryCheckIn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' frmParent is read here without a check, so constructing with Nothing fails on load.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub btnRunReport_Click(sender As Object, e As EventArgs) Handles btnRunReport.Click
        ' All four filters and the report path go into globals before the viewer is created.
        ' ShowDialog blocks until it closes, leaving this screen open to run again.
        ApplicationVariables.g_strJobNumber = txtJobNo.Text
        ApplicationVariables.g_strJobDescription = txtJobDescription.Text
        ApplicationVariables.g_strItemNumber = txtItemCode.Text
        ApplicationVariables.g_strItemDescription = txtItemDescription.Text
        ApplicationVariables.gRptFileName = "\Reports\rptItemAllocation.rpt"
        Dim form As New frmReportsViewer
        form.ShowDialog()
    End Sub
End Class
