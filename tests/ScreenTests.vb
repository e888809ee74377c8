''' <summary>
''' What only the screens do: the main window's panel and side bar, a list screen's grid, an edit
''' dialog's save and check, the job screen's task grid and the user-mode window.
''' </summary>
<TestFixture, Apartment(System.Threading.ApartmentState.STA)>
Public Class ScreenTests

    ' The main window opens on the inventory screen in its right-hand panel, its side bar lists the
    ' groups the designer shows, and a click on Application Setup > Category opens the category list there.
    <Test>
    Public Sub MainWindowOpensOnInventoryAndSideBarOpensCategoryList()
        Using frm As New frmMainParent
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.Show))
            Assert.IsInstanceOf(Of frmInventoryView)(frm.SplitContainer1.Panel2.Controls(0))
            Dim lstGroups As New List(Of String)
            For Each ctl As Control In frm.UltraExplorerBar1.Controls
                If ctl.Font.Bold Then lstGroups.Add(ctl.Text)
            Next
            CollectionAssert.AreEqual({"Inventory Manager", "Reports", "Mobility", "Administration", "Maintenance", "Application Setup"}, lstGroups)

            CollectionAssert.IsEmpty(MessagesDuring(Sub()
                                                        BarButton(frm.UltraExplorerBar1, "Application Setup").PerformClick()
                                                        BarButton(frm.UltraExplorerBar1, "Category").PerformClick()
                                                    End Sub))
            Assert.AreEqual(1, frm.SplitContainer1.Panel2.Controls.Count)
            Assert.IsInstanceOf(Of frmCategoryView)(frm.SplitContainer1.Panel2.Controls(0))
            frm.Close()
        End Using
    End Sub

    ' The category list shows each category under the caption "Category", its ID column hidden.
    <Test>
    Public Sub CategoryListShowsCategoriesWithIDHidden()
        Dim strName As String = Database.NewName("Cat ")
        clsDbiCategory.Insert(strName)
        Using frmHost As New Form, frm As New frmCategoryView(frmHost)
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.Show))
            Dim dgv As DataGridView = ShownGrid(frm.dg)
            Assert.IsFalse(dgv.Columns("CategoryID").Visible)
            Assert.AreEqual("Category", dgv.Columns("CategoryDescription").HeaderText)
            Dim lstShown As New List(Of String)
            For Each r As DataGridViewRow In dgv.Rows
                lstShown.Add(CStr(r.Cells("CategoryDescription").FormattedValue))
            Next
            CollectionAssert.Contains(lstShown, strName)
            frm.Close()
        End Using
    End Sub

    ' The category dialog refuses an empty name with its message, then saves the typed name and closes.
    <Test>
    Public Sub CategoryDialogRefusesAnEmptyNameAndSavesTheTypedOne()
        Dim strName As String = Database.NewName("Cat ")
        gCategoryID = 0
        Using frm As New frmCategoryEdit
            frm.Show()
            CollectionAssert.AreEqual({"Data Error: Category is empty."}, MessagesDuring(AddressOf frm.btnSaveExit.PerformClick))
            Assert.IsTrue(frm.Visible)
            frm.txtCategoryDescription.Text = strName
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.btnSaveExit.PerformClick))
            Assert.IsTrue(frm.IsDisposed)
        End Using
        Assert.AreEqual(1, clsDatabaseFunctions.iCategoryGetDataset().Tables(0).Select("CategoryDescription = '" & strName & "'").Length)
    End Sub

    ' The job screen fills its task grid with the job's tasks, in task order.
    <Test>
    Public Sub JobScreenFillsItsTaskGrid()
        gJobID = Database.InsertJob(Database.NewName("J"))
        InsertTask(gJobID, gJobID & "_2", "Fit off", 2)
        InsertTask(gJobID, gJobID & "_1", "Rough in", 1)
        Using frm As New frmJobAddEdit
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.Show))
            Dim lstShown As New List(Of String)
            For Each r As DataGridViewRow In ShownGrid(frm.dgTasks).Rows
                If Not r.IsNewRow Then lstShown.Add(CStr(r.Cells("TaskDescription").Value))
            Next
            CollectionAssert.AreEqual({"Rough in", "Fit off"}, lstShown)
            frm.Close()
        End Using
    End Sub

    ' In user mode the window opens on the remove screen, its button marked, check in/out hidden.
    <Test>
    Public Sub UserModeWindowOpensOnRemoveScreen()
        Using frm As New frmUserParent
            CollectionAssert.IsEmpty(MessagesDuring(AddressOf frm.Show))
            Assert.IsInstanceOf(Of frmUserRemoveItems)(frm.SplitContainer2.Panel2.Controls(0))
            Assert.AreEqual(Color.Red, frm.btnRemove.ForeColor)
            Assert.IsFalse(frm.btnCheckIn.Visible)
            Assert.IsFalse(frm.btnCheckOut.Visible)
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Runs act, closing every message box shown meanwhile (a modal box would hold the test);
    ''' returns each one's caption and text. A dialog that isDialog picks, when it opens meanwhile,
    ''' gets answer once (after the timer's tick, so that message boxes it brings up are closed too).
    ''' </summary>
    Friend Shared Function MessagesDuring(ByVal act As Action, Optional ByVal isDialog As Func(Of Form, Boolean) = Nothing, _
                                          Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim lstMessages As New List(Of String)
        Dim blnAnswered As Boolean
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As Form In New ArrayList(Application.OpenForms)
                                         If frm.GetType().Name = "MessageBoxForm" Then
                                             lstMessages.Add(frm.Text & ": " & CStr(frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)))
                                             frm.Close()
                                         ElseIf isDialog IsNot Nothing AndAlso Not blnAnswered AndAlso frm.Visible AndAlso isDialog(frm) Then
                                             blnAnswered = True
                                             Dim frmDialog As Form = frm
                                             frmDialog.BeginInvoke(Sub() answer(frmDialog))
                                         End If
                                     Next
                                 End Sub
            tmr.Start()
            act()
        End Using
        Return lstMessages
    End Function

    ''' <summary>The table a grid shows on screen (its band 0).</summary>
    Friend Shared Function ShownGrid(ByVal ctl As Control) As DataGridView
        For Each c As Control In ctl.Controls
            If TypeOf c Is DataGridView Then Return CType(c, DataGridView)
        Next
        Return Nothing
    End Function

    ''' <summary>The side bar's button showing strText (a group header or an item).</summary>
    Friend Shared Function BarButton(ByVal bar As Control, ByVal strText As String) As Button
        For Each ctl As Control In bar.Controls
            If ctl.Text = strText Then Return CType(ctl, Button)
        Next
        Return Nothing
    End Function

    Private Shared Function InsertTask(ByVal lngJobID As Long, ByVal strTaskNumber As String, ByVal strDescription As String, ByVal intOrder As Integer) As Guid
        Return clsDbiTask.Insert(strTaskNumber, Now, lngJobID, strDescription, clsDbiTaskPriority.GetID(clsDbiTaskPriority.Priority.Medium), intOrder, 60D, _
                                 clsDbiTaskStatus.GetID(clsDbiTaskStatus.Status.Complete), Now, Now, Nothing, 100, "", True, 1, 0, False, Nothing, "", Nothing)
    End Function

End Class
