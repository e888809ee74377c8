' Edits one site's name, keyed by the shared gSiteID value: loading fills the text box from that
' record, and saving inserts a new record when gSiteID is 0 or updates the existing one, then
' closes.
Imports CyrofenInventory

Public Class frmSiteEdit

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub PopulateForm(ByVal intID As Long)
        Try

            ' An ID of 0 means a new site, so the text box stays blank.
            If intID = 0 Then
                Exit Sub
            End If

            Dim dsID As New iSiteDataSet
            Dim daID As New iSiteDataAdapter

            daID.Fill(dsID, intID)

            With dsID
                ' The second column of the first row is taken as the site name; an empty result
                ' throws and is reported below.
                txtSite.Text = CType(.Tables(0).Rows(0).Item(1), String)
            End With

        Catch ex As Exception
            MessageBox.Show("Error Populating Form " & ex.Message)
        End Try
    End Sub


    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Try

            ' A blank name keeps the form open for correction.
            If String.IsNullOrEmpty(txtSite.Text) Then
                MsgBox("Site Name is empty.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            End If

            If Not String.IsNullOrEmpty(txtSite.Text) Then
                If gSiteID = 0 Then
                    ' gSiteID keeps the new record's ID after the form closes.
                    gSiteID = clsDbiSite.Insert(txtSite.Text)
                    Me.Close()
                    Exit Sub
                Else
                    clsDbiSite.Update(gSiteID, txtSite.Text)
                    Me.Close()
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            ' On failure the form stays open, so the user can retry.
            MessageBox.Show("Error Save/Exit " & ex.Message)
        End Try
    End Sub

    Private Sub frmSiteEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        PopulateForm(gSiteID)
    End Sub
End Class
