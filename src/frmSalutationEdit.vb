''' <summary>
''' Edits one salutation name chosen by the shared gSalutationID, which the caller must set before
''' showing the form. Load fills the text box when the id is non-zero, and Save &amp; Exit tests the
''' same id to choose between insert and update. A blank box blocks saving, and Exit closes without
''' writing.
''' </summary>
Public Class frmSalutationEdit

    ''' <summary>
    ''' gSalutationID picks the mode: 0 leaves the form blank for a new salutation, otherwise its
    ''' name is loaded.
    ''' </summary>
    Private Sub frmSalutationEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If gSalutationID = 0 Then Exit Sub
            ' The whole salutation table is fetched and filtered in memory; an id with no matching
            ' row leaves the box blank.
            Dim rows() As DataRow = clsDatabaseFunctions.SalutationGetDataset().Tables(0).Select("SalutationID = " & gSalutationID)
            If rows.Length > 0 Then txtSalutation.Text = CStr(rows(0)("SalutationName"))
        Catch ex As Exception
            MessageBox.Show("Error Populating Form " & ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        If String.IsNullOrEmpty(txtSalutation.Text) Then
            MsgBox("Salutation is empty.", MsgBoxStyle.OkOnly, "Data Error")
            Exit Sub
        End If
        ' This is the same id test as Load, so a form opened for a new salutation always inserts.
        If gSalutationID = 0 Then
            clsDatabaseFunctions.SalutationInsert(txtSalutation.Text)
        Else
            clsDatabaseFunctions.SalutationUpdate(gSalutationID, txtSalutation.Text)
        End If
        Me.Close()
    End Sub
End Class
