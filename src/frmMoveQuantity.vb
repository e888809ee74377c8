Public Class frmMoveQuantity

    ''' <summary>
    ''' Stays 0 when no tracking row is found, so any quantity above 0 is refused.
    ''' </summary>
    Dim availableQty As Integer

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' A quantity equal to availableQty passes; only a larger one is refused, keeping the
        ' dialog open.
        If txtQty.Value > availableQty Then
            MsgBox("Qty to move cannot be more than the Qty available")
            Exit Sub
        Else
            ' gQuantity is set only here; Exit leaves it unchanged.
            gQuantity = txtQty.Value
            Me.Close()
        End If
    End Sub

    Private Sub frmMoveQuantity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dsInventory As DataSet = clsDatabaseFunctions.InventoryGetDatasetByInventoryID(tempInventoryID)

            Dim itemID As Long
            If dsInventory.Tables(0).Rows.Count > 0 Then
                itemID = dsInventory.Tables(0).Rows(0).Item("ItemID")
            End If
            Dim itemNo As String
            ' Zero means no inventory row, so the item lookup is skipped and the label stays
            ' blank.
            If itemID > 0 Then
                Dim dsitem As DataSet = clsDatabaseFunctions.ItemGetDatasetByItemID(itemID)
                If dsitem.Tables(0).Rows.Count > 0 Then
                    itemNo = dsitem.Tables(0).Rows(0).Item("ItemNo")
                End If
            End If
            lblItemNo.Text = itemNo

            Dim dsInventoryItemTracking As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryItemTrackingID(tempInventoryItemTrackingID)

            If dsInventoryItemTracking.Tables(0).Rows.Count > 0 Then
                availableQty = dsInventoryItemTracking.Tables(0).Rows(0).Item("Quantity")
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
