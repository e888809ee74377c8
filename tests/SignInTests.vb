''' <summary>
''' Signing in and what it sets: the back office's sign-in, the rights the main window applies for
''' the signed-in user, editing users from that session, and the defaults user mode works with.
''' </summary>
<TestFixture, Apartment(System.Threading.ApartmentState.STA)>
Public Class SignInTests

    <TearDown>
    Public Sub SignOut()
        gUserID = 0
    End Sub

    ' The sign-in the back office starts with: a wrong password says so, is cleared and asked for
    ' again; the right one closes the dialog with OK as that user.
    <Test>
    Public Sub SignInAsksAgainAfterAWrongPasswordThenSignsTheUserIn()
        gUserID = 0
        Dim strPasswordAfterWrong As String = Nothing
        Using frm As New frmAuthentication
            Dim lstMessages As List(Of String) = Answering(Sub() frm.ShowDialog(), Nothing, _
                Sub(f)
                    frm.txtUserName.Text = "admin"
                    frm.txtPassword.Text = "wrong"
                    frm.btnOK.PerformClick()
                    strPasswordAfterWrong = frm.txtPassword.Text
                End Sub, _
                Sub(f)
                    frm.txtPassword.Text = "admin"
                    frm.btnOK.PerformClick()
                End Sub)
            CollectionAssert.AreEqual({"Log In: The user name or password is not correct."}, lstMessages)
            Assert.AreEqual("", strPasswordAfterWrong)
            Assert.AreEqual(DialogResult.OK, frm.DialogResult)
        End Using
        Assert.AreEqual(UserID("admin"), gUserID)
        Assert.AreEqual("admin", gUserName)
    End Sub

    ' Signed in as the first user, the main window and the job list show the items their designers
    ' hide and the code handles, not those nothing handles; a user of another privilege sees what
    ' that privilege's rows leave.
    <Test>
    Public Sub MainWindowAppliesTheSignedInUsersRights()
        SignIn("admin", "admin")
        Using frm As New frmMainParent
            Answering(AddressOf frm.Show, Nothing)
            With frm.UltraExplorerBar1
                Assert.IsTrue(.Groups("Inventory Manager").Items("Sale Order").Visible)
                Assert.IsTrue(.Groups("Reports").Items("Item Barcode").Visible)
                Assert.IsTrue(.Groups("Administration").Items("SerialPort Configurations").Visible)
                Assert.IsTrue(.Groups("Administration").Items("MYOB File").Visible)
                Assert.IsFalse(.Groups("Administration").Items("License Management").Visible)
                Assert.IsFalse(.Groups("Asset System").Visible)
            End With
            Using frmJobs As New frmJobsView(frm)
                Answering(AddressOf frmJobs.Show, Nothing)
                Assert.IsTrue(frmJobs.UltraExplorerBar1.Groups("Job").Items("Copy").Visible)
                frmJobs.Close()
            End Using
            frm.Close()
        End Using

        Dim lngPrivilegeID As Long = clsDbxPrivileges.Insert(5, Database.NewName("Storeman "), True)
        clsDbxFormMenu.Insert("frmMainParent", "Administration", True, False, "", True, True, lngPrivilegeID, True, 4, 0)
        clsDbxFormMenu.Insert("frmMainParent", "Inventory Manager", True, True, "Job", True, False, lngPrivilegeID, True, 1, 4)
        Dim strUserName As String = Database.NewName("store")
        clsDatabaseFunctions.UsersInsert(strUserName, "pw", True, lngPrivilegeID, 1)
        SignIn(strUserName, "pw")
        Using frm As New frmMainParent
            Answering(AddressOf frm.Show, Nothing)
            With frm.UltraExplorerBar1
                Assert.IsFalse(.Groups("Administration").Visible)
                Assert.IsFalse(.Groups("Inventory Manager").Items("Job").Visible)
                Assert.IsTrue(.Groups("Inventory Manager").Items("Item").Visible)
                Assert.IsTrue(.Groups("Reports").Visible)
            End With
            frm.Close()
        End Using
    End Sub

    ' From the users list an administrator changes only another user's privilege: it is saved (the
    ' user's own name and password are no clash), while a new user with a name and password in use
    ' is refused; the administrator stays the signed-in user.
    <Test>
    Public Sub EditedUserIsSavedWhileTheSignedInUserStays()
        Dim lngStoremanID As Long = clsDbxPrivileges.Insert(5, Database.NewName("Storeman "), True)
        Dim lngContactID As Long = clsDbxContacts.Insert(Database.NewName("C"), "", Database.NewName("Pat "), "Staff", "", "", "", "", "", "", "", True, 1, 2, 1, Nothing)
        Dim strUserName As String = Database.NewName("pat")
        clsDatabaseFunctions.UsersInsert(strUserName, "pw", True, lngStoremanID, lngContactID)
        SignIn("admin", "admin")

        Using frmHost As New Form, frm As New frmUsersView(frmHost)
            Answering(AddressOf frm.Show, Nothing)
            frm.txtUserName.Text = strUserName
            frm.btnSearch.PerformClick()
            CollectionAssert.AreEqual({"User Details: User already exist, do you want to update user details?"}, _
                Answering(AddressOf BarButton(frm.UltraExplorerBar1, "Update").PerformClick, "OK", _
                    Sub(f)
                        CType(f, frmUserEdit).cmbUserPrivilege.Value = 1L
                        CType(f, frmUserEdit).btnSaveExit.PerformClick()
                    End Sub))
            Assert.AreEqual(UserID("admin"), gUserID)

            CollectionAssert.AreEqual({"Saving Error: Can not save user. Name and password have been used."}, _
                Answering(AddressOf BarButton(frm.UltraExplorerBar1, "Insert").PerformClick, "OK", _
                    Sub(f)
                        With CType(f, frmUserEdit)
                            .cmbContact.Value = lngContactID
                            .cmbUserPrivilege.Value = lngStoremanID
                            .txtUserName.Text = strUserName
                            .txtUserPassword.Text = "pw"
                            .btnSaveExit.PerformClick()
                        End With
                    End Sub))
            Assert.AreEqual(UserID("admin"), gUserID)
            frm.Close()
        End Using
        Assert.AreEqual(1, clsDbxUsers.GetPrivilegeID(UserID(strUserName)))
        Assert.AreEqual(1, clsDatabaseFunctions.UsersGetDataset(strUserName, "", True).Tables(0).Rows.Count)
    End Sub

    ' User mode loads the defaults: a stocked item is received at the default site and location,
    ' and the internal company is known.
    <Test>
    Public Sub UserModeReceivesAStockedItemAtTheDefaultSiteAndLocation()
        Dim lngSiteID As Long = CLng(clsDatabaseFunctions.DefaultGetDatasetByDefaultKey("Site").Tables(0).Rows(0)("DefaultValue"))
        Dim lngLocationID As Long = CLng(clsDatabaseFunctions.DefaultGetDatasetByDefaultKey("Location").Tables(0).Rows(0)("DefaultValue"))
        Dim strItemNo As String = Database.NewName("UM")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        Database.InsertStock(lngItemID, lngLocationID, 5)
        gSiteID = 0 : gLocationID = 0 : gInventoryID = 0 : gInternalCompanyID = 0

        Using frm As New frmUserParent
            Answering(AddressOf frm.Show, Nothing)
            Answering(AddressOf frm.btnReceive.PerformClick, Nothing, SignInAnswer("admin", "admin"))
            Dim frmReceive As frmReceiveItems = CType(frm.SplitContainer2.Panel2.Controls(0), frmReceiveItems)
            frmReceive.txtItem.Text = strItemNo
            frmReceive.txtQty.Value = 3
            CollectionAssert.IsEmpty(Answering(AddressOf frmReceive.btnReceive.PerformClick, Nothing))
            frm.Close()
        End Using
        Dim dsStock As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(lngItemID, lngSiteID, lngLocationID)
        Assert.AreEqual(8, CInt(dsStock.Tables(0).Rows(0)("InventoryInStockQty")))
        Assert.AreEqual(1, clsDatabaseFunctions.CompanyGetInternalDataset().Tables(0).Select("CompanyID = " & gInternalCompanyID).Length)
    End Sub

    Private Shared Function UserID(ByVal strUserName As String) As Long
        Return CLng(clsDatabaseFunctions.UsersGetDataset(strUserName, "", True).Tables(0).Rows(0)("UserID"))
    End Function

    ''' <summary>Signs in through the sign-in dialog, as the program's start does.</summary>
    Private Shared Sub SignIn(ByVal strUserName As String, ByVal strPassword As String)
        Using frm As New frmAuthentication
            Answering(Sub() frm.ShowDialog(), Nothing, SignInAnswer(strUserName, strPassword))
        End Using
    End Sub

    Private Shared Function SignInAnswer(ByVal strUserName As String, ByVal strPassword As String) As Action(Of Form)
        Return Sub(f)
                   With CType(f, frmAuthentication)
                       .txtUserName.Text = strUserName
                       .txtPassword.Text = strPassword
                       .btnOK.PerformClick()
                   End With
               End Sub
    End Function

    ''' <summary>
    ''' Runs act while two timers answer what it opens: each message box is recorded and answered
    ''' with its strButton button (closed when Nothing); the dialog on top is handed to the next of
    ''' answers, one a tick, and closed once they are used up. Returns each box's caption and text.
    ''' </summary>
    Private Shared Function Answering(ByVal act As Action, ByVal strButton As String, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim lstMessages As New List(Of String)
        Dim hsBoxes As New HashSet(Of Form)
        Dim queAnswers As New Queue(Of Action(Of Form))(answers)
        Using tmrBoxes As New Timer With {.Interval = 100}, tmrDialogs As New Timer With {.Interval = 150}
            AddHandler tmrBoxes.Tick, Sub()
                                          For Each frm As Form In New ArrayList(Application.OpenForms)
                                              If frm.GetType().Name <> "MessageBoxForm" OrElse Not hsBoxes.Add(frm) Then Continue For
                                              lstMessages.Add(frm.Text & ": " & CStr(frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)))
                                              Dim btn As Button = BarButton(frm, strButton)
                                              If btn Is Nothing Then frm.Close() Else btn.PerformClick()
                                          Next
                                      End Sub
            AddHandler tmrDialogs.Tick, Sub()
                                            Dim frmTop As Form = Nothing
                                            For Each frm As Form In New ArrayList(Application.OpenForms)
                                                If frm.Modal Then frmTop = frm
                                            Next
                                            If frmTop Is Nothing OrElse frmTop.GetType().Name = "MessageBoxForm" Then Exit Sub
                                            If queAnswers.Count > 0 Then queAnswers.Dequeue()(frmTop) Else frmTop.Close()
                                        End Sub
            tmrBoxes.Start()
            tmrDialogs.Start()
            act()
        End Using
        Return lstMessages
    End Function

    ''' <summary>The button showing strText among ctl's controls (a side-bar item, a message box's button).</summary>
    Private Shared Function BarButton(ByVal ctl As Control, ByVal strText As String) As Button
        For Each c As Control In ctl.Controls
            If TypeOf c Is Button AndAlso c.Text = strText Then Return CType(c, Button)
        Next
        Return Nothing
    End Function

End Class
