Public Class frmCompanyEdit

    ''' <summary>
    ''' gCompanyID picks the mode: 0 starts a new active company of the default type
    ''' (gCompanyTypeID), otherwise that company is loaded.
    ''' </summary>
    Private Sub frmCompanyEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            cmbType.DataSource = clsDatabaseFunctions.CompanyTypeGetDataset()
            cmbType.ValueMember = "CompanyTypeID"
            cmbType.DisplayMember = "CompanyTypeName"
            cmbType.DataBind()

            chkIsActive.Checked = True
            If gCompanyTypeID > 0 Then cmbType.Value = gCompanyTypeID
            If gCompanyID = 0 Then Exit Sub

            Dim ds As DataSet = clsDatabaseFunctions.CompanyByCompanyIDGetDataset(gCompanyID)
            If ds.Tables(0).Rows.Count > 0 Then
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                txtCode.Text = dr("CompanyCode").ToString
                txtName.Text = dr("CompanyName").ToString
                txtABN.Text = dr("CompanyABN").ToString
                txtWebsite.Text = dr("CompanyWebsite").ToString
                txtNote.Text = dr("CompanyNote").ToString
                cmbType.Value = dr("CompanyTypeID")
                chkIsActive.Checked = Not IsDBNull(dr("CompanyIsActive")) AndAlso CBool(dr("CompanyIsActive"))
            End If
        Catch ex As Exception
            MessageBox.Show("Error Populating Form " & ex.Message)
        End Try
    End Sub

    Private Sub cmbType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbType.InitializeLayout
        cmbType.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbType.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Company Type"
        cmbType.DisplayLayout.Bands(0).Columns(2).Hidden = True
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Try
            If String.IsNullOrEmpty(txtName.Text) OrElse cmbType.Value Is Nothing Then
                MsgBox("Company Name and Company Type must be given.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            End If
            If gCompanyID = 0 Then
                clsDatabaseFunctions.CompanyInsert(txtCode.Text, txtName.Text, txtABN.Text, chkIsActive.Checked, txtNote.Text, CLng(cmbType.Value), txtWebsite.Text)
            Else
                clsDatabaseFunctions.CompanyUpdate(gCompanyID, txtCode.Text, txtName.Text, txtABN.Text, chkIsActive.Checked, txtNote.Text, CLng(cmbType.Value), txtWebsite.Text)
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Error Save/Exit " & ex.Message)
        End Try
    End Sub
End Class
