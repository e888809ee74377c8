Imports Infragistics.Win
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinGrid
Public Class frmJobAdvanceSearch
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Values are kept only here; Cancel leaves the earlier search as it was.
        g_strAdvanceSearchAddress = txtAddress.Text
        g_strAdvanceSearchOrderNumber = txtOrderNo.Text
        g_strAdvanceSearchCustomer = txtCustomer.Text
        Me.Close()
    End Sub

    Private Sub btnCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomer.Click
        gCompanyType = "Customer"
        Dim frmCompanySelect As New frmCompanySelect(Me)
        frmCompanySelect.ShowDialog()
        frmCompanySelect.Dispose()
        ' Runs even if the picker is cancelled, so the name comes from whatever gCompanyID holds
        ' then.
        txtCustomer.Text = clsDatabaseFunctions.CompanyGetNameByID(gCompanyID)
    End Sub

    Private Sub frmJobAdvanceSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        txtAddress.Text = g_strAdvanceSearchAddress
        txtOrderNo.Text = g_strAdvanceSearchOrderNumber
        txtCustomer.Text = g_strAdvanceSearchCustomer
    End Sub

    ''' <summary>
    ''' Also empties the kept values so the next Load starts blank. Its DialogResult of Cancel
    ''' closes a modally shown form.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtAddress.Text = ""
        txtOrderNo.Text = ""
        txtCustomer.Text = ""
        g_strAdvanceSearchAddress = ""
        g_strAdvanceSearchOrderNumber = ""
        g_strAdvanceSearchCustomer = ""

    End Sub
End Class
