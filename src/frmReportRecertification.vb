Public Class frmReportRecertification

    Private frmParent As Form = Nothing

    Public Sub New(ByRef frm As Form)
        ' This call is required by the designer.
        InitializeComponent()
        frmParent = frm
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmReportInventoryStocktake_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Throws if frmParent is Nothing.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

        ' Midnight on the 1st of this month, as a day-first string, so it relies on day-first date
        ' parsing.
        dFrom.Value = Format(Now, "1/MM/yyyy 00:00:00")
        dTo.Value = Now

    End Sub

    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click
        ' The shared viewer reads these globals, so set all before opening it.
        ApplicationVariables.gFromDate = dFrom.Value
        ApplicationVariables.gToDate = dTo.Value
        ApplicationVariables.g_strSerialNumber = txtSerialNumber.Text
        ApplicationVariables.gJobID = 0
        ApplicationVariables.gRptFileName = "\Reports\rptRecertification.rpt"

        Dim frm As New frmReportsViewer
        frm.ShowDialog()

    End Sub

End Class
