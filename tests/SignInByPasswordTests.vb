''' <summary>
''' Sign-in by name and password (two users may share a name), and Configuration > Insert of a key
''' that is already there.
''' </summary>
<TestFixture, Apartment(System.Threading.ApartmentState.STA)>
Public Class SignInByPasswordTests

    <TearDown>
    Public Sub SignOut()
        gUserID = 0
    End Sub

    ' Two users of one name, each with a contact of their own, sign in as themselves by their
    ' passwords; a password of neither is refused.
    <Test>
    Public Sub UsersOfOneNameEachSignInByTheirPassword()
        Dim strUserName As String = Database.NewName("A-bob")
        Dim lngFirstContactID As Long = clsDbxContacts.Insert(Database.NewName("C"), "", Database.NewName("Bob "), "First", "", "", "", "", "", "", "", True, 1, 2, 1, Nothing)
        Dim lngSecondContactID As Long = clsDbxContacts.Insert(Database.NewName("C"), "", Database.NewName("Bob "), "Second", "", "", "", "", "", "", "", True, 1, 2, 1, Nothing)
        clsDatabaseFunctions.UsersInsert(strUserName, "pw1", True, 1, lngFirstContactID)
        clsDatabaseFunctions.UsersInsert(strUserName, "pw2", True, 1, lngSecondContactID)

        CollectionAssert.IsEmpty(SignIn(strUserName, "pw2"))
        Assert.AreEqual(lngSecondContactID, gContactID)
        Assert.AreEqual(clsDatabaseFunctions.UserGetDatasetByContactID(lngSecondContactID).Tables(0).Rows(0)("UserID"), gUserID)
        CollectionAssert.IsEmpty(SignIn(strUserName, "pw1"))
        Assert.AreEqual(lngFirstContactID, gContactID)
        Assert.AreEqual(clsDatabaseFunctions.UserGetDatasetByContactID(lngFirstContactID).Tables(0).Rows(0)("UserID"), gUserID)
        CollectionAssert.AreEqual({"Log In: The user name or password is not correct."}, SignIn(strUserName, "pw3"))
    End Sub

    ' A new key that is already there is not saved: the dialog says so and stays open.
    <Test>
    Public Sub ConfigurationInsertOfAnExistingKeySaysNotSavedAndStaysOpen()
        Dim strKey As String = Database.NewName("Key")
        clsDatabaseFunctions.ConfigurationInsert(strKey, "first", "")
        gConfigurationKey = ""
        Using frm As New frmConfigurationEdit
            frm.Show()
            frm.txtKey.Text = strKey
            frm.txtValue.Text = "second"
            CollectionAssert.AreEqual({"Data Error: Key already exists, not saved."}, ScreenTests.MessagesDuring(AddressOf frm.btnSaveExit.PerformClick))
            Assert.IsTrue(frm.Visible)
            frm.Close()
        End Using
    End Sub

    ''' <summary>Types the name and password into the sign-in dialog and presses OK; returns the messages shown.</summary>
    Private Shared Function SignIn(ByVal strUserName As String, ByVal strPassword As String) As List(Of String)
        Using frm As New frmAuthentication
            frm.Show()
            frm.txtUserName.Text = strUserName
            frm.txtPassword.Text = strPassword
            Return ScreenTests.MessagesDuring(AddressOf frm.btnOK.PerformClick)
        End Using
    End Function

End Class
