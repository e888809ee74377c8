Imports Infragistics.Win.UltraWinGrid
Imports CyrofenInventory
Imports CyrofenInventoryBusinessFramework

Public Class frmUserEdit

    Private Sub PopulateContact()

        ' used to populate the ccmbContact combo box

        Dim dsContact As DataSet = clsDbContacts.ContactByCompanyTypeGetDataset("Employee", True)
        cmbContact.DataSource = dsContact
        cmbContact.DisplayMember = "ContactFirstName"
        cmbContact.ValueMember = "ContactID"
        cmbContact.DataBind()

    End Sub

    Private Sub PopulatePrivilegeCombo()

        ' used to populate cmbPrivilege combo box

        Dim dsPrivilege As DataSet = clsDatabaseFunctions.PrivilegeGetDataset()
        cmbUserPrivilege.DataSource = dsPrivilege
        cmbUserPrivilege.DisplayMember = "PrivilegeDescription"
        cmbUserPrivilege.ValueMember = "PrivilegeID"
        cmbUserPrivilege.DataBind()

    End Sub

    Private Sub cmbUserPrivilege_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbUserPrivilege.InitializeLayout
        ' used to alter the columns of the the combo box
        cmbUserPrivilege.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbUserPrivilege.DisplayLayout.Bands(0).Columns(1).Hidden = True
        cmbUserPrivilege.DisplayLayout.Bands(0).Columns(2).Width = 150
    End Sub

    Private Function ValidateData(ByVal strUsername As String) As Integer

        ' used to check whether or not the user exists
        Dim lngReturn As Integer = 0

        Try
            If String.IsNullOrEmpty(strUsername) Then
                lngReturn = -1
            Else
                Dim dsContact As New vwUsersDataSet
                Dim adpContact As New vwUsersDataAdapter

                adpContact.Fill(dsContact, strUsername, "", True)

                If dsContact.Tables(0).Rows.Count = 1 Then
                    lngReturn = CInt(dsContact.Tables(0).Rows(0)(0))
                Else
                    dsContact.Clear()
                    adpContact.Fill(dsContact, strUsername, "", False)
                    If dsContact.Tables(0).Rows.Count = 1 Then
                        lngReturn = CInt(dsContact.Tables(0).Rows(0)(0))
                    Else
                        lngReturn = 0
                    End If
                End If
            End If
        Catch ex As Exception
            lngReturn = -1
        End Try
        Return lngReturn

    End Function

    Private Sub PopulateForm(ByVal ID As Integer)

        ' used to populate form - use when using login form when changing Password - 
        If ID = 0 Then Exit Sub

        Dim ds As New xUsersDataSet, da As New xUsersDataAdapter
        da.Fill(ds, ID)
        If ds.Tables(0).Rows.Count = 1 Then
            txtUserName.Text = ds.Tables(0).Rows(0)(1)
            txtUserPassword.Text = ds.Tables(0).Rows(0)(2)
            If ds.Tables(0).Rows(0)(3) Then chkIsActive.Checked = True Else chkIsActive.Checked = False
            cmbUserPrivilege.Value = ds.Tables(0).Rows(0)(4)
            cmbContact.Value = ds.Tables(0).Rows(0)(5)
        End If

    End Sub

    Private Sub frmUserEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Used when loading the form

        chkIsActive.Checked = True ' used to set default .net checkbox value as primary key is default if autoincrement

        PopulatePrivilegeCombo()

        PopulateContact()

        PopulateForm(gUserID) ' used by login form


    End Sub

    ' used to check wheteher or not the contact exists

    Private Function CheckContact(ByVal longContactID As Long) As Long

        Dim dataset As DataSet

        Try

            dataset = clsDatabaseFunctions.UserGetDatasetByContactID(longContactID)

            If dataset.Tables(0).Rows.Count > 0 Then
                CheckContact = CLng(dataset.Tables(0).Rows(0)("UserID"))
            Else
                CheckContact = 0
            End If

        Catch ex As Exception
            CheckContact = 0
            MsgBox("CheckContact: " & ex.Message, MsgBoxStyle.Exclamation, "Contact")
        End Try

    End Function

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click

        If cmbContact.Text = "" Then
            MsgBox("Please select a contact", MsgBoxStyle.Exclamation, "Contact")
            Exit Sub
        End If

        If txtUserName.Text = "" Then
            MsgBox("Please enter a username", MsgBoxStyle.Exclamation, "Username")
            Exit Sub
        End If

        If txtUserPassword.Text = "" Then
            MsgBox("Please enter a password", MsgBoxStyle.Exclamation, "Password")
            Exit Sub
        End If

        If cmbUserPrivilege.Text = "" Then
            MsgBox("Please select a privilege", MsgBoxStyle.Exclamation, "Privilege")
            Exit Sub
        End If

        Try

            ' Check if name and passwrd have been used.
            If clsDbxUsers.CheckUserNameAndPassword(txtUserName.Text, txtUserPassword.Text, gUserID) Then
                MessageBox.Show("Can not save user. Name and password have been used.", "Saving Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If


            If Not String.IsNullOrEmpty(cmbContact.Text) Then
                Dim lngContact As Integer
                lngContact = CheckContact(cmbContact.Value)
                ' store details to the database - have set default values so they cannot be empty, they can however be set to 0 or blank
                ' if the user wishes

                If lngContact = 0 Then
                    clsDatabaseFunctions.UsersInsert(txtUserName.Text, txtUserPassword.Text, chkIsActive.Checked, cmbUserPrivilege.Value, cmbContact.Value)
                Else
                    ' if user has entered a name that exists ask whether the user wishes to update the user
                    Dim lngReturn As Integer = MsgBox("User already exist, do you want to update user details?", MsgBoxStyle.OkCancel, "User Details")
                    Select Case lngReturn
                        Case MsgBoxResult.Ok
                            clsDatabaseFunctions.UsersUpdate(lngContact, txtUserName.Text, txtUserPassword.Text, chkIsActive.Checked, cmbUserPrivilege.Value)
                        Case MsgBoxResult.Cancel
                    End Select
                End If

            End If

        Catch ex As Exception

        End Try

        Me.Close()

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        ' Used to close the form

        Me.Close()

    End Sub

    Private Sub cmbContact_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContact.InitializeLayout

        'used to remove unwanted columns from the drop down bix

        With cmbContact
            .DisplayLayout.Bands(0).Columns(0).Hidden = True
            .DisplayLayout.Bands(0).Columns(1).Hidden = True
            .DisplayLayout.Bands(0).Columns(2).Hidden = True
            .DisplayLayout.Bands(0).Columns(3).Header.Caption = "First Name"
            .DisplayLayout.Bands(0).Columns(4).Header.Caption = "Last Name"
            .DisplayLayout.Bands(0).Columns(5).Hidden = True

        End With

    End Sub
End Class
