''' <summary>
''' Adds a configuration key, or edits the value and ConfigurationPC text of an existing one, as
''' chosen by gConfigurationKey, which the caller sets before opening. Load fills the fields for an
''' existing key. Save inserts when gConfigurationKey is empty and updates that key otherwise,
''' closing the form only when the save goes through.
''' </summary>
Public Class frmConfigurationEdit

    ''' <summary>
    ''' gConfigurationKey picks the mode: "" leaves the form blank for a new key, otherwise that key's
    ''' value and description are loaded and the key itself stays fixed.
    ''' </summary>
    Private Sub frmConfigurationEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If String.IsNullOrEmpty(gConfigurationKey) Then Exit Sub
            txtKey.Text = gConfigurationKey
            txtKey.ReadOnly = True
            ' Only the row whose key equals gConfigurationKey exactly is used. Quotes in the key
            ' are doubled so the filter expression stays valid.
            Dim rows() As DataRow = clsDatabaseFunctions.ConfigurationGetDataset(gConfigurationKey, "", "").Tables(0).Select("ConfigurationKey = '" & gConfigurationKey.Replace("'", "''") & "'")
            If rows.Length > 0 Then
                txtValue.Text = rows(0)("ConfigurationValue").ToString
                txtPC.Text = rows(0)("ConfigurationPC").ToString
            End If
        Catch ex As Exception
            MessageBox.Show("Error Populating Form " & ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        If String.IsNullOrEmpty(txtKey.Text) Then
            MsgBox("Key is empty.", MsgBoxStyle.OkOnly, "Data Error")
            Exit Sub
        End If
        If String.IsNullOrEmpty(gConfigurationKey) Then
            ' A False result is treated as a key that already exists, and the form stays open.
            If Not clsDatabaseFunctions.ConfigurationInsert(txtKey.Text, txtValue.Text, txtPC.Text) Then
                MsgBox("Key already exists, not saved.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            End If
        Else
            ' The update goes by gConfigurationKey; the key text itself is not saved again, since
            ' the key box is read-only in this mode.
            clsDatabaseFunctions.ConfigurationUpdate(gConfigurationKey, txtValue.Text, txtPC.Text)
        End If
        Me.Close()
    End Sub
End Class
