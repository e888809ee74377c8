''' <summary>
''' The reference lists as their screens work them: Remove on the department, salutation, category
''' and company type lists, the department dialog's check, the company list's double-click and the
''' company dialog's addresses.
''' </summary>
<TestFixture, Apartment(System.Threading.ApartmentState.STA)>
Public Class ReferenceListsTests

    ' Remove on the department, salutation and category lists deletes the picked row, and the
    ' default that has the same ID stays.
    <Test>
    Public Sub ListRemoveDeletesThePickedRowAndNoDefault()
        Dim strName As String = Database.NewName("Dept ")
        clsDatabaseFunctions.DepartmentInsert(strName, strName)
        ' The ID is found by filtering every department on its code. The name was passed as both
        ' code and description, so the same string finds the row.
        Dim lngID As Long = CLng(clsDatabaseFunctions.DepartmentGetDataset().Tables(0).Select("DepartmentCode = '" & strName & "'")(0)("DepartmentID"))
        ' The default rows for this ID are counted before the Remove. The check after it then
        ' shows that the Remove left any default sharing the numeric ID alone.
        Dim intDefaults As Integer = DefaultCount(lngID)
        Using frmHost As New Form, frm As New frmDepartmentView(frmHost)
            ' The list form is built with a host form as its owner. An empty list from
            ' RemoveThroughList means no message box opened while Remove ran.
            CollectionAssert.IsEmpty(RemoveThroughList(frm, frm.dg, frm.UltraExplorerBar1, "DepartmentCode", strName))
        End Using
        Assert.AreEqual(0, clsDatabaseFunctions.DepartmentGetDataset().Tables(0).Select("DepartmentCode = '" & strName & "'").Length)
        Assert.AreEqual(intDefaults, DefaultCount(lngID))

        ' The variables are reused for the salutation list. The same three steps follow: insert,
        ' count defaults, remove through the list.
        strName = Database.NewName("Sal ")
        clsDatabaseFunctions.SalutationInsert(strName)
        lngID = CLng(clsDatabaseFunctions.SalutationGetDatasetByName(strName).Tables(0).Rows(0)("SalutationID"))
        intDefaults = DefaultCount(lngID)
        Using frmHost As New Form, frm As New frmSalutationView(frmHost)
            CollectionAssert.IsEmpty(RemoveThroughList(frm, frm.dg, frm.UltraExplorerBar1, "SalutationName", strName))
        End Using
        Assert.AreEqual(0, clsDatabaseFunctions.SalutationGetDatasetByName(strName).Tables(0).Rows.Count)
        Assert.AreEqual(intDefaults, DefaultCount(lngID))

        strName = Database.NewName("Cat ")
        ' The category insert returns its new ID directly, so no lookup by name is needed here.
        lngID = clsDbiCategory.Insert(strName)
        intDefaults = DefaultCount(lngID)
        Using frmHost As New Form, frm As New frmCategoryView(frmHost)
            CollectionAssert.IsEmpty(RemoveThroughList(frm, frm.dg, frm.UltraExplorerBar1, "CategoryDescription", strName))
        End Using
        ' The category is checked by its ID rather than its name. An empty dataset means the row
        ' is gone.
        Assert.AreEqual(0, clsDatabaseFunctions.iCategoryGetDatasetByCategoryID(lngID).Tables(0).Rows.Count)
        Assert.AreEqual(intDefaults, DefaultCount(lngID))
    End Sub

    ' Remove on the company type list refuses a type that a company has, and the type stays.
    <Test>
    Public Sub CompanyTypeInUseIsNotRemoved()
        Dim strType As String = Database.NewName("Type ")
        clsDatabaseFunctions.CompanyTypeInsert(strType, True)
        Dim lngTypeID As Long = clsDatabaseFunctions.CompanyTypeGetIDByName(strType)
        ' A company given the new type makes that type in use, which is the case the Remove must
        ' refuse.
        clsDatabaseFunctions.CompanyInsert(Database.NewName("C"), strType, "", False, "", lngTypeID, "")
        Using frmHost As New Form, frm As New frmCompanyTypeView(frmHost)
            ' Exactly one message is expected, in caption-then-text form. Any other box, or none,
            ' fails the test.
            CollectionAssert.AreEqual({"Company Type In Use: Companies still have this type, so it cannot be removed."}, _
                                      RemoveThroughList(frm, frm.dg, frm.UltraExplorerBar1, "CompanyTypeName", strType))
        End Using
        ' The type name still resolves to the same ID, so the refused Remove deleted nothing.
        Assert.AreEqual(lngTypeID, clsDatabaseFunctions.CompanyTypeGetIDByName(strType))
    End Sub

    ' The department dialog refuses an empty name with its message and saves nothing.
    <Test>
    Public Sub DepartmentDialogRefusesAnEmptyName()
        Dim strCode As String = Database.NewName("D")
        ' The global is reset before the dialog is created, so no ID left by an earlier test is in
        ' place when it opens.
        gDepartmentID = 0
        Using frm As New frmDepartmentEdit
            frm.Show()
            ' Only the code is typed; the name box stays empty, which is what triggers the
            ' refusal.
            frm.txtDepartmentCode.Text = strCode
            CollectionAssert.AreEqual({"Data Error: Department Code is empty."}, ScreenTests.MessagesDuring(AddressOf frm.btnSaveExit.PerformClick))
            ' The dialog must still be open after the refusal, not closed by Save and Exit.
            Assert.IsTrue(frm.Visible)
            frm.Close()
        End Using
        Assert.AreEqual(0, clsDatabaseFunctions.DepartmentGetDataset().Tables(0).Select("DepartmentCode = '" & strCode & "'").Length)
    End Sub

    ' A double-click on the company list opens the company under it in the company dialog.
    <Test>
    Public Sub CompanyListDoubleClickOpensTheCompany()
        Dim strCode As String = Database.NewName("C")
        clsDatabaseFunctions.CompanyInsert(strCode, "Company " & strCode, "", True, "", clsDatabaseFunctions.CompanyTypeGetIDByName("Customer"), "")
        ' The name is captured in the callback and only asserted after the forms are disposed.
        Dim strShown As String = Nothing
        Using frmHost As New Form, frm As New frmCompanyView(frmHost)
            frm.Show()
            frm.txtCode.Text = strCode
            ' Searching on the unique code leaves the new company in row 0 of the grid.
            frm.btnSearch.PerformClick()
            Dim dgv As DataGridView = ScreenTests.ShownGrid(frm.dg)
            dgv.CurrentCell = dgv.Rows(0).Cells("CompanyCode")
            ' A grid has no PerformClick for a double-click. The protected OnMouseDoubleClick is
            ' called through reflection with a left-button, two-click event, raising the same
            ' event a user's double-click would.
            WhenShown(Of frmCompanyEdit)(Sub() dgv.GetType().GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                                                 .Invoke(dgv, {New MouseEventArgs(MouseButtons.Left, 2, 5, 30, 0)}), _
                                         Sub(f)
                                             ' The name is read before the dialog is closed, while
                                             ' its controls still hold the loaded company.
                                             strShown = f.txtName.Text
                                             f.Close()
                                         End Sub)
            frm.Close()
        End Using
        Assert.AreEqual("Company " & strCode, strShown)
    End Sub

    ' The company dialog saves an address whose suburb is made through its "..." dialog, lists it
    ' when the company opens again, and saves a change to the double-clicked address in its place.
    <Test>
    Public Sub CompanyDialogSavesAnAddressAndListsItAgain()
        Dim strCode As String = Database.NewName("C"), strSuburb As String = Database.NewName("Sub ")
        clsDatabaseFunctions.CompanyInsert(strCode, strCode, "", True, "", clsDatabaseFunctions.CompanyTypeGetIDByName("Customer"), "")
        ' The company ID goes into the global before each company dialog below is created. Both
        ' dialog instances open this same company.
        gCompanyID = CLng(clsDatabaseFunctions.CompanyGetDatasetByCode(strCode).Tables(0).Rows(0)("CompanyID"))
        Using frm As New frmCompanyEdit
            frm.Show()
            frm.txtLine1.Text = "1 Test Street"
            ' The suburb dialog is filled and saved from the timer callback while the "..." click
            ' is still running.
            WhenShown(Of frmSuburbEdit)(AddressOf frm.btnSuburb.PerformClick, Sub(f)
                                                                               f.txtSuburb.Text = strSuburb
                                                                               f.btnSaveExit.PerformClick()
                                                                           End Sub)
            CollectionAssert.IsEmpty(ScreenTests.MessagesDuring(AddressOf frm.btnSaveAddress.PerformClick))
            frm.Close()
        End Using
        ' A second dialog instance shows the addresses as reloaded from the database, not as left
        ' on screen.
        Using frm As New frmCompanyEdit
            frm.Show()
            Dim dgv As DataGridView = ScreenTests.ShownGrid(frm.dgAddresses)
            Assert.AreEqual(1, dgv.Rows.Count)
            Assert.AreEqual({"1 Test Street", strSuburb}, {dgv.Rows(0).Cells("AddressLine1").Value, dgv.Rows(0).Cells("SuburbName").Value})

            ' The address row is double-clicked through reflection. The save that follows must
            ' change this address in place: the final count of 1 shows no second address was
            ' added.
            dgv.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
                .Invoke(dgv, {New DataGridViewCellEventArgs(dgv.Columns("AddressLine1").Index, 0)})
            frm.txtLine2.Text = "Level 2"
            frm.btnSaveAddress.PerformClick()
            frm.Close()
        End Using
        Dim dt As DataTable = clsDatabaseFunctions.AddressGetDataset(gCompanyID).Tables(0)
        Assert.AreEqual(1, dt.Rows.Count)
        Assert.AreEqual({"1 Test Street", "Level 2", strSuburb}, {dt.Rows(0)("AddressLine1"), dt.Rows(0)("AddressLine2"), dt.Rows(0)("SuburbName")})
    End Sub

    Private Shared Function DefaultCount(ByVal lngDefaultID As Long) As Integer
        ' The result is the number of default rows with this ID, and zero when there are none.
        Return clsDatabaseFunctions.DefaultGetDatasetByDefaultID(lngDefaultID).Tables(0).Rows.Count
    End Function

    ''' <summary>
    ''' Shows the list, picks the row showing strName in strColumn and clicks Remove on the side
    ''' bar; returns the messages shown.
    ''' </summary>
    Private Shared Function RemoveThroughList(ByVal frm As Form, ByVal dg As Control, ByVal bar As Control, ByVal strColumn As String, ByVal strName As String) As List(Of String)
        ' The form is shown first so its grid is populated before rows are searched.
        frm.Show()
        Dim dgv As DataGridView = ScreenTests.ShownGrid(dg)
        ' Every row whose cell matches becomes current in turn, so with duplicates the last match
        ' wins. If nothing matches, the assertion below fails.
        For Each r As DataGridViewRow In dgv.Rows
            If CStr(r.Cells(strColumn).Value) = strName Then dgv.CurrentCell = r.Cells(strColumn)
        Next
        Assert.AreEqual(strName, dgv.CurrentRow.Cells(strColumn).Value)
        ' The side bar's Remove button is clicked while any message boxes it raises are collected.
        Dim lstMessages As List(Of String) = ScreenTests.MessagesDuring(AddressOf ScreenTests.BarButton(bar, "Remove").PerformClick)
        frm.Close()
        Return lstMessages
    End Function

    ''' <summary>Runs act; when a dialog of type T opens meanwhile, hands it to onShown.</summary>
    Private Shared Sub WhenShown(Of T As Form)(ByVal act As Action, ByVal onShown As Action(Of T))
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     ' Open forms are copied first because onShown may close a
                                     ' form, which would change the collection during enumeration.
                                     For Each frm As Form In New ArrayList(Application.OpenForms)
                                         If TypeOf frm Is T AndAlso frm.Visible Then
                                             ' The timer is stopped before the handoff, so later
                                             ' ticks, including those during a modal dialog opened
                                             ' by onShown, do not hand a form over again. Another
                                             ' matching form open in the same tick would still be
                                             ' handed over.
                                             tmr.Stop()
                                             onShown(CType(frm, T))
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            ' The timer ticks on the UI thread, so it still fires while act waits on a modal
            ' dialog. If no T ever shows, onShown is never called.
            act()
        End Using
    End Sub

End Class
