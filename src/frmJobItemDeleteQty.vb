''' <summary>
''' Takes a quantity off the job item gJobItemID; taking the whole quantity deletes the job item.
''' </summary>
Public Class frmJobItemDeleteQty

    ''' <summary>
    ''' The job item's quantity as read at Load. It stays 0 when no row is found or JobItemQty is
    ''' null, and btnDelete checks against this value without reading it again.
    ''' </summary>
    Private m_intQuantity As Integer

    Private Sub frmJobItemDeleteQty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet = clsDatabaseFunctions.JobItemGetDatasetByJobItemID(gJobItemID)
        If ds.Tables(0).Rows.Count > 0 Then
            Dim dr As DataRow = ds.Tables(0).Rows(0)
            lblItem.Text = dr("ItemNo").ToString & " - " & dr("ItemDescription").ToString & " " & dr("JobItemSerial").ToString
            If Not IsDBNull(dr("JobItemQty")) Then m_intQuantity = CInt(dr("JobItemQty"))
        End If
        lblQuantity.Text = "Job quantity : " & m_intQuantity
        ' The box starts at the whole quantity, so accepting the default deletes the job item
        ' outright.
        txtQty.Value = m_intQuantity
        txtQty.Focus()
        txtQty.SelectAll()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim intQty As Integer = CInt(txtQty.Value)
        ' When m_intQuantity is 0, every entry fails this range check and nothing is changed.
        If intQty <= 0 OrElse intQty > m_intQuantity Then
            MessageBox.Show("Quantity to delete must be between 1 and " & m_intQuantity & ".", "Delete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Example: the job holds 5. Entering 2 updates it to 3; entering 5 deletes the row rather
        ' than leaving it at 0.
        If intQty = m_intQuantity Then
            clsDbiJobItem.Delete(gJobItemID)
        Else
            clsDatabaseFunctions.JobItemQtyUpdate(gJobItemID, m_intQuantity - intQty)
        End If
        Me.Close()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
