Public Class frmDefaultEdit

    ''' <summary>
    ''' gDefaultID picks the mode: 0 starts a new default, otherwise that row's key and value are
    ''' loaded. The keys offered are those frmMainParent.SetDefaultValues reads.
    ''' </summary>
    Private Sub frmDefaultEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            For Each strKey As String In New String() {"Privilege", "Salutation", "Department", "CompanyType", "Category", "Tax", "Site", "Location", "Pallet", "Lot"}
                cmbKey.Items.Add(strKey)
            Next
            If gDefaultID = 0 Then Exit Sub
            Dim ds As DataSet = clsDatabaseFunctions.DefaultGetDatasetByDefaultID(gDefaultID)
            If ds.Tables(0).Rows.Count > 0 Then
                cmbKey.Text = CStr(ds.Tables(0).Rows(0)("DefaultKey"))
                cmbValue.Value = ds.Tables(0).Rows(0)("DefaultValue")
            End If
        Catch ex As Exception
            MessageBox.Show("Error Populating Form " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the records of the chosen key's table by name; the value kept is the record's ID
    ''' (column 0). Another key leaves the value to be typed.
    ''' </summary>
    Private Sub cmbKey_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKey.TextChanged
        Dim ds As DataSet = Nothing
        Dim intDisplay As Integer = 1
        Select Case cmbKey.Text
            Case "Privilege" : ds = clsDatabaseFunctions.PrivilegeGetDataset() : intDisplay = 2
            Case "Salutation" : ds = clsDatabaseFunctions.SalutationGetDataset()
            Case "Department" : ds = clsDatabaseFunctions.DepartmentGetDataset() : intDisplay = 2
            Case "CompanyType" : ds = clsDatabaseFunctions.CompanyTypeGetDataset()
            Case "Category" : ds = clsDatabaseFunctions.iCategoryGetDataset()
            Case "Tax" : ds = clsDatabaseFunctions.iTaxGetDataset()
            Case "Site" : ds = clsDatabaseFunctions.SiteGetDataset("")
            Case "Location" : ds = clsDatabaseFunctions.LocationGetDataset("")
            Case "Pallet" : ds = clsDatabaseFunctions.PalletGetDataset()
            Case "Lot" : ds = clsDatabaseFunctions.LotGetDataset()
        End Select
        cmbValue.Value = Nothing
        cmbValue.DataSource = ds
        If ds IsNot Nothing Then
            cmbValue.ValueMember = ds.Tables(0).Columns(0).ColumnName
            cmbValue.DisplayMember = ds.Tables(0).Columns(intDisplay).ColumnName
        End If
        cmbValue.DataBind()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A key has one default: a new one for a key already set replaces that key's value.
    ''' </summary>
    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Try
            If String.IsNullOrEmpty(cmbKey.Text) OrElse cmbValue.Value Is Nothing Then
                MsgBox("Default Key and Value must be given.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            End If
            If gDefaultID = 0 Then
                Dim ds As DataSet = clsDatabaseFunctions.DefaultGetDatasetByDefaultKey(cmbKey.Text)
                If ds.Tables(0).Rows.Count > 0 Then gDefaultID = CLng(ds.Tables(0).Rows(0)("DefaultID"))
            End If
            If gDefaultID = 0 Then
                clsDatabaseFunctions.DefaultInsert(cmbKey.Text, CStr(cmbValue.Value))
            Else
                clsDatabaseFunctions.DefaultUpdate(gDefaultID, cmbKey.Text, CStr(cmbValue.Value))
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Error Save/Exit " & ex.Message)
        End Try
    End Sub
End Class
