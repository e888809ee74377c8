''' <summary>
''' Asks for a user name and password: at the back office's start, and in user mode before a task.
''' A known user closes the dialog with OK and becomes the current user (gUserID, gUserName,
''' gFullName, gContactID). In user mode, touching a box opens the on-screen keyboard.
''' </summary>
Public Class frmAuthentication

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lngUserID As Long = clsDbxUsers.GetUserID(txtUserName.Text, txtPassword.Text)
        If lngUserID = 0 Then
            MessageBox.Show("The user name or password is not correct.", "Log In", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPassword.Text = ""
            Exit Sub
        End If

        gUserID = lngUserID
        Dim lngContactID As Long = CLng(clsDatabaseFunctions.UserGetDatasetByUserID(gUserID).Tables(0).Rows(0)("ContactID"))
        gUserName = txtUserName.Text
        gContactID = lngContactID
        g_lngContactID = lngContactID
        gFullName = clsDbxContacts.GetName(lngContactID)
        If gFullName = "" Then gFullName = gUserName

        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub txtBox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.Click, txtPassword.Click
        If g_strMode <> "User" Then Exit Sub
        Dim txtBox As Infragistics.Win.UltraWinEditors.UltraTextEditor = CType(sender, Infragistics.Win.UltraWinEditors.UltraTextEditor)
        Using frmKeypad As New frmUserKeypadAlpha(If(txtBox Is txtPassword, "Password", "User Name"), txtBox Is txtPassword)
            frmKeypad.Value = txtBox.Text
            If frmKeypad.ShowDialog() = DialogResult.OK Then txtBox.Text = frmKeypad.Value
        End Using
    End Sub

End Class
