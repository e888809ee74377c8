''' <summary>
''' Edits an existing category's description or creates a new one, keyed by the shared gCategoryID.
''' On load, a nonzero ID fills the text box from the second column of the first row returned for
''' it. Saving rejects an empty description, inserts when the ID is zero and otherwise updates, then
''' closes the form. Any exception is shown in a message box and leaves the form open.
''' </summary>
Public Class frmCategoryEdit

    Private Sub frmCategoryEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call PopulateForm(gCategoryID)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub PopulateForm(ByVal intID As Long)
        Try
            ' Zero means a new category, so the box stays blank.
            If intID = 0 Then Exit Sub
            Dim ds As DataSet = clsDatabaseFunctions.iCategoryGetDatasetByCategoryID(intID)
            If ds.Tables(0).Rows.Count > 0 Then
                txtCategoryDescription.Text = CStr(ds.Tables(0).Rows(0).Item(1))
            End If
        Catch ex As Exception
            MessageBox.Show("Error Populating Form" & ex.Message)
        End Try
    End Sub

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Try
            If String.IsNullOrEmpty(txtCategoryDescription.Text) = True Then
                MsgBox("Category is empty.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            End If
            If gCategoryID = 0 Then
                clsDatabaseFunctions.iCategoryInsert(txtCategoryDescription.Text)
            Else
                clsDatabaseFunctions.iCategoryUpdate(gCategoryID, txtCategoryDescription.Text)
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Error Save and Exit " & ex.Message)
        End Try

    End Sub
End Class
