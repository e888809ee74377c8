' Lets the user pick a pallet from a grid and passes the choice out through the shared
' ApplicationVariables.gPalletID. On load, PopulateDG fills the grid from the pallet dataset.
' dg_InitializeLayout then hides the ID column and shows the name read-only. Choosing Select
' stores the active row's ID and closes the form.
Imports CyrofenInventoryBusinessFramework
Imports Infragistics.Win.UltraWinGrid

Public Class frmPalletSelect

    Private Sub frmPalletSelect_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        PopulateDG()
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Select Case e.Item.Group.Text
            Case "Pallet"
                Select Case e.Item.Text
                    Case "Select"
                        If dg.ActiveRow Is Nothing Then
                            MessageBox.Show("Select a Pallet")
                        Else
                            ' The ID comes from the hidden first cell. It is written to gPalletID
                            ' before the zero check, so a zero ID stays stored even though the
                            ' form stays open.
                            ApplicationVariables.gPalletID = CLng(dg.ActiveRow.Cells(0).Value)
                            If ApplicationVariables.gPalletID = 0 Then
                                MessageBox.Show("Select a Pallet")
                            Else
                                Me.Close()
                            End If
                        End If
                    ' Exit leaves gPalletID holding whatever value it had before.
                    Case "Exit"
                        Me.Close()

                End Select
        End Select
    End Sub


    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True

        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Pallet"

        dg.DisplayLayout.Bands(0).Columns(1).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

    End Sub
    Private Sub PopulateDG()
        Dim ds As DataSet = Nothing
        Try
            ds = clsDatabaseFunctions.PalletGetDataset()
            dg.DataSource = ds.Tables(0)
            ' The navigation control is shown only when the table has at least one row.
            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If
            gridNav.MyGrid = dg


        Catch ex As Exception
            ' Load errors are shown in a message box rather than thrown.
            MessageBox.Show("PopulateDG:" & ex.Message)
        Finally
            ' ds is still Nothing if PalletGetDataset threw, which is why it is checked before
            ' Dispose.
            If ds IsNot Nothing Then
                ds.Dispose()
            End If

        End Try

    End Sub

End Class
