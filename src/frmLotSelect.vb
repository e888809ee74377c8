''' <summary>
''' Lets the user pick a lot from a grid and stores its ID in gLotID before closing. On load,
''' PopulateDG binds the first table from LotGetDataset to dg and shows gridNav only when rows
''' exist. InitializeLayout hides column 0, which holds the ID that Select reads. Select needs an
''' active row whose first cell is nonzero; Exit closes without assigning gLotID.
''' </summary>
Public Class frmLotSelect

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        Select Case e.Item.Group.Text
            Case "Lot"
                Select Case e.Item.Text
                    Case "Select"
                        If dg.ActiveRow Is Nothing Then
                            MessageBox.Show("Select a Lot")
                            Exit Sub
                        End If
                        ' gLotID is assigned before the zero check, so a zero ID still overwrites
                        ' it while the form stays open.
                        gLotID = dg.ActiveRow().Cells(0).Value
                        If gLotID = 0 Then
                            MessageBox.Show("Select a Lot")
                        Else
                            Me.Close()
                        End If
                    Case "Exit"
                        Me.Close()
                End Select
        End Select
    End Sub

    Private Sub frmLotSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        PopulateDG()

    End Sub
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Lot"
        dg.DisplayLayout.Bands(0).Columns(1).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled

    End Sub
    Private Sub PopulateDG()
        Dim ds As DataSet = Nothing
        Try
            ds = clsDatabaseFunctions.LotGetDataset()
            dg.DataSource = ds.Tables(0)
            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If
            ' gridNav is linked to dg even when hidden for an empty table.
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" + ex.Message)
        Finally
            ' ds stays Nothing if LotGetDataset throws, so Dispose runs only on a loaded dataset.
            If ds IsNot Nothing Then
                ds.Dispose()
            End If
        End Try

    End Sub

End Class
