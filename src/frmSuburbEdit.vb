Public Class frmSuburbEdit
    ''' <summary>
    ''' Closing here leaves gID unassigned by this form.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' A lookup error is swallowed and returns 0, the same as no match, so the caller then inserts.
    ''' </summary>
    Private Function ValidateData(ByVal strData As String) As Long
        Dim intID As Long = 0
        Try
            Dim myDataset As DataSet = clsDatabaseFunctions.SuburbGetDatasetByName(strData)
            If myDataset.Tables(0).Rows.Count >= 1 Then
                ' The first column of the first matching row is taken as the ID.
                intID = myDataset.Tables(0).Rows(0).Item(0)
            End If
        Catch Ex As Exception
            intID = 0
        End Try
        Return intID
    End Function

    Private Sub btnSaveExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Dim NewID As Long = 0
        Try
            If String.IsNullOrEmpty(txtSuburb.Text) = True Then
                MsgBox("Suburb is empty.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            Else
                NewID = ValidateData(txtSuburb.Text)
                If NewID = 0 Then
                    clsDatabaseFunctions.SuburbInsert(txtSuburb.Text)
                    NewID = ValidateData(txtSuburb.Text)
                End If
            End If
            gID = NewID
            Me.Close()
        Catch Ex As Exception
            MessageBox.Show("Error Save/Exit " & Ex.Message)
        End Try
    End Sub


End Class
