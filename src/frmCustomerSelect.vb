Public Class frmCustomerSelect
    Private Sub PopulateDG(ByVal strName As String)
        Dim ds As New DataSet

        Try
            ds = clsDatabaseFunctions.ContactGetCustomerContactDataset("", "", strName)
            dg.DataSource = ds
            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If
            ' Reattached on every load so navigation follows the new data source.
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded1Etched
        ' Columns are set by position, so they depend on the column order of the contact dataset.
        dg.DisplayLayout.Bands(0).Columns(0).Width = 100
        dg.DisplayLayout.Bands(0).Columns(1).Width = 100
        dg.DisplayLayout.Bands(0).Columns(2).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(3).Hidden = True
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG(txtName.Text)
    End Sub

    Private Sub frmCustomerSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PopulateDG(txtName.Text)
        Catch ex As Exception
            MessageBox.Show("Error Loading Form " & ex.Message)
        End Try

    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            ' Items are matched by group and item caption, not by Key, so renaming a caption in
            ' the designer silently disables that action.
            Select Case e.Item.Group.Text
                Case "Customer"
                    Select Case e.Item.Text
                        Case "Select"
                            ' Cell 3 is hidden in the layout but still holds the customer ID. The
                            ' global is overwritten before the zero check, so a rejected pick
                            ' still replaces it.
                            ApplicationVariables.gCustomerID = dg.ActiveRow.Cells(3).Value
                            If ApplicationVariables.gCustomerID = 0 Then
                                MessageBox.Show("Select a Customer Contact")
                            Else
                                Me.Close()
                            End If
                        Case "Add"
                            ApplicationVariables.gCompanyID = 0
                            Dim f As New frmCompanyEdit
                            f.ShowDialog()
                            ' Reloads with an empty filter, ignoring the Company Name text.
                            PopulateDG("")
                        Case "Exit"
                            Me.Close()

                    End Select
            End Select

        Catch ex As Exception
            MessageBox.Show("Error Saving " & ex.Message)
        End Try
    End Sub
End Class
