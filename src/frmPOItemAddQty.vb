''' <summary>
''' Adds the picked item (gItemID) to the purchase order being edited (gPurchaseOrderID) with the
''' quantity and unit cost entered; the cost starts at the item's current cost. Exit adds nothing and
''' sets gItemID to 0, so the item picker stays open.
''' </summary>
Public Class frmPOItemAddQty

    Private Sub frmPOItemAddQty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dsItem As DataSet = clsDatabaseFunctions.ItemGetDatasetByItemID(gItemID)
        If dsItem.Tables(0).Rows.Count > 0 Then
            lblItem.Text = dsItem.Tables(0).Rows(0)("ItemNo").ToString & " - " & dsItem.Tables(0).Rows(0)("ItemDescription").ToString
        End If
        Dim dsPrice As DataSet = clsDatabaseFunctions.ItemPriceGetDatasetByItemID(gItemID)
        If dsPrice.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(dsPrice.Tables(0).Rows(0)("ItemCost")) Then
            txtCost.Value = dsPrice.Tables(0).Rows(0)("ItemCost")
        Else
            txtCost.Value = 0
        End If
        txtQty.Value = 1
        txtQty.Focus()
        txtQty.SelectAll()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If CInt(txtQty.Value) <= 0 Then
            MessageBox.Show("Quantity must be greater than 0.", "Quantity", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            clsDbiPurchaseOrderItem.Insert(gPurchaseOrderID, CInt(txtQty.Value), gItemID, 0, Now, CDec(txtCost.Value), Nothing, Nothing)
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Error adding item to purchase order: " & ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        gItemID = 0
        Me.Close()
    End Sub

End Class
