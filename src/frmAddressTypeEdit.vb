Public Class frmAddressTypeEdit

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns column 0 of the first matching row; 0 means no match or a failed lookup.
    ''' </summary>
    Private Function ValidateData(ByVal strData As String) As Long
        Try
            Dim ds As DataSet = clsDatabaseFunctions.AddressTypeGetDataset(strData)
            If ds.Tables(0).Rows.Count >= 1 Then Return CLng(ds.Tables(0).Rows(0).Item(0)) Else Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        If String.IsNullOrEmpty(txtAddressType.Text) = True Then
            MsgBox("Address type is empty.", MsgBoxStyle.OkOnly, "Data Error")
            Exit Sub
        End If
        Dim ID As Long = ValidateData(txtAddressType.Text)
        If ID = 0 Then
            clsDatabaseFunctions.AddressTypeInsert(txtAddressType.Text, True)
            ' Looks up again to get the new row's ID; if still unmatched, gID is set to 0.
            ID = ValidateData(txtAddressType.Text)
        End If
        gID = ID
        Me.Close()
    End Sub

End Class
