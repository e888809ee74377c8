Public Class frmTaxAddEdit

    ''' <summary>
    ''' gTaxID picks the mode: 0 leaves the form blank for a new tax, otherwise its amount is loaded.
    ''' </summary>
    Private Sub frmTaxAddEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If gTaxID = 0 Then Exit Sub
            Dim rows() As DataRow = clsDatabaseFunctions.iTaxGetDataset().Tables(0).Select("TaxID = " & gTaxID)
            If rows.Length > 0 Then txtTaxAmount.Value = rows(0)("TaxAmount")
        Catch ex As Exception
            MessageBox.Show("Error Populating Form " & ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A new amount is inserted; an existing tax has its amount changed in place.
    ''' </summary>
    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Try
            If String.IsNullOrEmpty(txtTaxAmount.Text) Then
                MsgBox("Tax Amount is empty.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            End If
            If gTaxID = 0 Then
                clsDatabaseFunctions.iTaxInsert(CDbl(txtTaxAmount.Value))
            Else
                SQLHelper.ExecuteNonQuery(gConnectionString, CommandType.Text, "UPDATE iTax SET TaxAmount = @TaxAmount WHERE (TaxID = @TaxID)", _
                    New SqlClient.SqlParameter("@TaxAmount", CDbl(txtTaxAmount.Value)), New SqlClient.SqlParameter("@TaxID", gTaxID))
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Error Save/Exit " & ex.Message)
        End Try
    End Sub
End Class
