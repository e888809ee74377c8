' Adds or edits one privilege record, chosen by the global gPrivilegeID. Load fills the fields
' from clsDbxPrivileges when the ID is positive. Save checks the description, then updates or
' inserts and closes the form.
Imports System.Configuration.ConfigurationSettings
Imports CyrofenInventoryBusinessFramework

Public Class frmPrivilegeEdit

    Dim strCnn = AppSettings("DBConnection")

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        ' Any nonzero value skips saving and keeps the form open for correction.
        Dim ErrPrivileges As Long = 0
        Try

            'Check to see if all of the required fields were populated
            If String.IsNullOrEmpty(txtPrivilegeDescription.Text) Then
                MsgBox("Privilege Description can not be empty", vbOKOnly, "Invalid Data")
                ErrPrivileges = -1
            End If

            'Save the Privilege
            If ErrPrivileges = 0 Then
                If gPrivilegeID > 0 Then
                    clsDbxPrivileges.Update(gPrivilegeID, CInt(txtPrivilegeLevel.Value), txtPrivilegeDescription.Text, CType(chkIsActive.Checked, Boolean?))
                Else
                    ' New privileges are inserted as active whatever the checkbox shows.
                    clsDbxPrivileges.Insert(CInt(txtPrivilegeLevel.Value), txtPrivilegeDescription.Text, CType(True, Boolean?))
                End If

                'Exit the screen.
                Me.Close()
            End If

        Catch ex As Exception
            ' The form stays open, so the entered values remain.
            MessageBox.Show("Error Save/Exit " & ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmPrivilegeEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set before PopulateForm so a new record starts active while an existing one takes its
        ' stored flag.
        chkIsActive.Checked = True

        'Existing Record
        If gPrivilegeID > 0 Then
            PopulateForm()
        End If
    End Sub

    Private Sub PopulateForm()

        'Load the Form
        Dim ds As DataSet = clsDbxPrivileges.GetDataSet(gPrivilegeID)

        ' Zero or several rows leave the fields at their defaults.
        If ds.Tables(0).Rows.Count = 1 Then
            txtPrivilegeLevel.Value = ds.Tables(0).Rows(0)("PrivilegeLevel")
            txtPrivilegeDescription.Text = ds.Tables(0).Rows(0)("PrivilegeDescription")
            chkIsActive.Checked = ds.Tables(0).Rows(0)("PrivilegeIsActive")
        End If
    End Sub

End Class
