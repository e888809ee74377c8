''' <summary>
''' Picks a company of the kind gCompanyType names (Supplier, Customer, Manufacturer ...), set by
''' the caller before it opens. Select leaves the company in gCompanyID; Exit leaves 0 there.
''' </summary>
Public Class frmCompanySelect

    ''' <param name="frm">The calling form.</param>
    Public Sub New(ByRef frm As Form)
        InitializeComponent()
    End Sub

    Private Sub frmCompanySelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gCompanyID = 0
        Me.Text = gCompanyType & " Select"
        PopulateDG()
    End Sub

    ''' <summary>
    ''' The active companies of the kind, those whose name contains the filter text.
    ''' </summary>
    Private Sub PopulateDG()
        Try
            Dim ds As DataSet = clsDatabaseFunctions.CompanyGetDatasetType(gCompanyType)
            For Each dr As DataRow In ds.Tables(0).Select()
                If InStr(dr("CompanyName").ToString, txtName.Text, CompareMethod.Text) = 0 Then ds.Tables(0).Rows.Remove(dr)
            Next
            dg.DataSource = ds
            dg.DataBind()
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.Bands(0).Columns("CompanyID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("CompanyTypeName").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("CompanyIsActive").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("CompanyName").Header.Caption = "Company Name"
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG()
    End Sub

    Private Sub dg_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dg.DoubleClickRow
        SelectCompany()
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Select Case e.Item.Key
            Case "Select"
                SelectCompany()
            Case "Exit"
                Me.Close()
        End Select
    End Sub

    Private Sub SelectCompany()
        If dg.ActiveRow Is Nothing Then
            MessageBox.Show("Select a Company")
            Exit Sub
        End If
        gCompanyID = CLng(dg.ActiveRow.Cells("CompanyID").Value)
        Me.Close()
    End Sub

End Class
