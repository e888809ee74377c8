''' <summary>
''' Lets the user search employees by first and last name and choose one, leaving the chosen ID in
''' gEmployeeID when the form closes. Loading the form and clicking Search both refill the grid
''' through PopulateDG, which binds a name-filtered dataset to dg and passes the grid to gridNav.
''' The explorer bar's Employee group drives the choice: "Select" reads the first column of the
''' active row, and "Exit" closes without setting the ID here.
''' </summary>
Public Class frmEmployeeSelect
    Private Sub PopulateDG(ByVal strFirstName As String, ByVal strLastName As String)
        Dim adEmployee As CyrofenInventory.vwEmployeeFilterByNameDataAdapter
        Dim dsEmployee As CyrofenInventory.vwEmployeeFilterByNameDataSet = New CyrofenInventory.vwEmployeeFilterByNameDataSet
        adEmployee = New CyrofenInventory.vwEmployeeFilterByNameDataAdapter
        Try
            adEmployee.Fill(dsEmployee, strFirstName, strLastName)
            dg.DataSource = dsEmployee
            ' gridNav shows only when the fill returned rows, but it is given the grid in both
            ' cases.
            If dsEmployee.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.BorderStyle = CType(11, Infragistics.Win.UIElementBorderStyle)
        ' Column 0 is hidden from view but still holds the value that Select reads as the employee
        ' ID.
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Width = 100
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = " First Name"
        dg.DisplayLayout.Bands(0).Columns(2).Width = 100
        dg.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Last Name"
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG(txtFirstName.Text, txtLastName.Text)
    End Sub

    Private Sub frmEmployeeSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            PopulateDG(txtFirstName.Text, txtLastName.Text)
        Catch ex As Exception
            MessageBox.Show("Error Loading Form " & ex.Message)
        End Try
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            Select Case e.Item.Group.Text
                Case "Employee"
                    Select Case e.Item.Text
                        Case "Select"
                            If dg.ActiveRow Is Nothing Then
                                MessageBox.Show("Select an Employee")
                            Else
                                ' If the cell cannot be converted to Long, CLng throws and the
                                ' Catch below shows the "Error Saving" message.
                                gEmployeeID = CLng(dg.ActiveRow.Cells(0).Value)
                                ' An ID of 0 counts as no selection, so the form stays open with
                                ' gEmployeeID left at 0.
                                If gEmployeeID = 0 Then
                                    MessageBox.Show("Select an Employee")
                                Else
                                    Me.Close()
                                End If
                            End If
                        Case "Exit"
                            Me.Close()
                    End Select
            End Select
        Catch ex As Exception
            MessageBox.Show("Error Saving " & ex.Message)
        End Try
    End Sub
End Class
