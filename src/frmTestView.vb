''' <summary>
''' On load, builds the job report dataset for the shared gJobID and binds it to the grid dg,
''' showing any exception in a message box instead of propagating it.
''' </summary>
Public Class frmTestView

    Private frmParent As Form = Nothing

#Region "Form Load"
    Private Sub frmInventoriesView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateDG()
    End Sub
#End Region

    Private Sub PopulateDG()
        Try
            Dim ds As DataSet
            ds = clsDbiJob.CreateJobReport(gJobID)
            dg.DataSource = ds
            dg.DataBind()
        Catch ex As Exception
            ' The prefix names the failing method, so the user sees where the error arose.
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

End Class
