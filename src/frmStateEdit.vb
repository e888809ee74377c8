Public Class frmStateEdit
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' A lookup error shows a message and returns 0, the same as no match, so the caller then
    ''' inserts.
    ''' </summary>
    Private Function ValidateData(ByVal strData) As Long
        Try
            Dim intID As Long = 0
            Dim myDataset As DataSet = clsDatabaseFunctions.StateGetDataset(strData)
            If myDataset.Tables(0).Rows.Count >= 1 Then
                intID = myDataset.Tables(0).Rows(0).Item(0)
            End If
            ValidateData = intID
        Catch Ex As Exception
            MessageBox.Show("Error Validate Data " & Ex.Message)
        End Try
    End Function

    Private Sub btnSaveExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Dim NewID As Long = 0
        Try
            ' Whitespace-only text passes this check.
            If String.IsNullOrEmpty(txtState.Text) = True Then
                MsgBox("State is empty.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            Else
                NewID = ValidateData(txtState.Text)
                If NewID = 0 Then
                    clsDatabaseFunctions.StateInsert(txtState.Text)
                    ' Re-read to get the new row's ID; if it is still not found, gID gets 0.
                    NewID = ValidateData(txtState.Text)
                End If
            End If
            gID = NewID
            Me.Close()
        Catch Ex As Exception
            MessageBox.Show("Error Save/Exit " & Ex.Message)
        End Try
    End Sub

End Class
