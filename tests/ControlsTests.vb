''' <summary>
''' What the screens rely on the controls for: a numeric box that starts at 0, a date box that can be
''' emptied, a grid row edit that is kept when the row is left, the new-row line and its row edit
''' template, value-list cells, the editors' inner edit control and a filtered view.
''' </summary>
<TestFixture, Apartment(System.Threading.ApartmentState.STA)>
Public Class ControlsTests

    ' A new item saves with the Additional tab untouched: its length, width, height and weight are 0.
    ' With no empty-named pallet and lot yet, the save makes them and tracks the first stock on them.
    <Test>
    Public Sub NewItemSavesWithTheAdditionalTabUntouched()
        Dim strItemNo As String = Database.NewName("CI")
        Dim strAside As String = Database.NewName("Aside ")
        SQLHelper.ExecuteNonQuery(gConnectionString, CommandType.Text, "UPDATE iPallet SET PalletDescription = @Aside WHERE PalletDescription = ''", New SqlParameter("@Aside", strAside))
        SQLHelper.ExecuteNonQuery(gConnectionString, CommandType.Text, "UPDATE iLot SET LotDescription = @Aside WHERE LotDescription = ''", New SqlParameter("@Aside", strAside))
        Try
            gItemID = 0
            Using frm As New frmItemAddEdit
                frm.Show()
                frm.txtItem.Text = strItemNo
                frm.txtDescription.Text = "Untouched sizes"
                frm.cmbCat.SelectedIndex = 0
                CollectionAssert.IsEmpty(ScreenTests.MessagesDuring(AddressOf ScreenTests.BarButton(frm.UltraExplorerBar1, "Save").PerformClick))
                frm.Close()
            End Using
            Dim drItem As DataRow = clsDatabaseFunctions.ItemGetDatasetByItemNo(strItemNo, False).Tables(0).Rows(0)
            Assert.AreEqual(0, CDbl(drItem("ItemLength")))
            Assert.AreEqual(0, CDbl(drItem("ItemWeight")))
            Dim drTracking As DataRow = ReceivingTests.TrackingRows(strItemNo).Rows(0)
            Assert.AreEqual(clsDbiPallet.GetID(""), CLng(drTracking("PalletID")))
            Assert.AreEqual(clsDbiLot.GetID(""), CLng(drTracking("LotID")))
        Finally
            SQLHelper.ExecuteNonQuery(gConnectionString, CommandType.Text, "DELETE FROM iPallet WHERE PalletDescription = ''")
            SQLHelper.ExecuteNonQuery(gConnectionString, CommandType.Text, "DELETE FROM iLot WHERE LotDescription = ''")
            SQLHelper.ExecuteNonQuery(gConnectionString, CommandType.Text, "UPDATE iPallet SET PalletDescription = '' WHERE PalletDescription = @Aside", New SqlParameter("@Aside", strAside))
            SQLHelper.ExecuteNonQuery(gConnectionString, CommandType.Text, "UPDATE iLot SET LotDescription = '' WHERE LotDescription = @Aside", New SqlParameter("@Aside", strAside))
        End Try
    End Sub

    ' Picture > Add cancelled leaves the item without a picture, though another item's picture was shown before.
    <Test>
    Public Sub CancelledPictureAddLeavesTheItemsPicture()
        gItemID = 0
        Using frm As New frmItemAddEdit
            frm.Show()
            frm.txtItem.Text = Database.NewName("CP")
            frm.cmbCat.SelectedIndex = 0
            frm.rbAssembly.Checked = True
            CollectionAssert.IsEmpty(ScreenTests.MessagesDuring(AddressOf ScreenTests.BarButton(frm.UltraExplorerBar1, "Save").PerformClick))
            g_bytItemPicture = New Byte() {1, 2, 3}
            ScreenTests.BarButton(frm.UltraExplorerBar1, "Picture").PerformClick()
            CollectionAssert.IsEmpty(ScreenTests.MessagesDuring(AddressOf ScreenTests.BarButton(frm.UltraExplorerBar1, "Add").PerformClick,
                                                                Function(f) f.GetType().Name = "DialogForm", Sub(f) f.Close()))
            frm.Close()
        End Using
        Assert.AreEqual(DBNull.Value, clsDbiItem.GetPicture(gItemID).Tables(0).Rows(0)("ItemPicture"))
    End Sub

    ' An item tracked by no date code shows its stock on the remove screen and is taken into the list
    ' to issue; more than the stock is refused.
    <Test>
    Public Sub RemoveScreenShowsTheStockOfAnItemWithoutDateCodeAndListsIt()
        Dim strItemNo As String = Database.NewName("CR")
        Database.InsertStock(Database.InsertItem(strItemNo), Database.InsertLocation(), 5)
        gSiteID = 0 : gLocationID = 0
        Using frmHost As New Form, frm As New frmUserRemoveItems With {.TopLevel = False}
            frmHost.Controls.Add(frm)
            frmHost.Show() : frm.Show()
            frm.txtItem.Text = strItemNo
            Assert.IsNull(frm.cmbDateCode.Value)
            Assert.AreEqual("Available : 5", frm.btnShowAvailability.Text)
            frm.txtQty.Value = 6
            CollectionAssert.AreEqual({"Error Low Stock: Not enough stock to remove."}, ScreenTests.MessagesDuring(AddressOf frm.btnAdd.PerformClick))
            frm.txtItem.Text = strItemNo
            frm.txtQty.Value = 2
            CollectionAssert.IsEmpty(ScreenTests.MessagesDuring(AddressOf frm.btnAdd.PerformClick))
            Assert.AreEqual(1, frm.dg.Rows.Count)
            Assert.AreEqual(2, CInt(frm.dg.Rows(0).Cells("RemoveItemQuantity").Value))
        End Using
    End Sub

    ' A touch on the remove screen's Item box opens the keypad; what is keyed there becomes the item.
    <Test>
    Public Sub RemoveScreensItemBoxOpensTheKeypad()
        Dim strItemNo As String = Database.NewName("CK")
        Database.InsertItem(strItemNo)
        Using frmHost As New Form, frm As New frmUserRemoveItems With {.TopLevel = False}
            frmHost.Controls.Add(frm)
            frmHost.Show() : frm.Show()
            Dim blnKeypad As Boolean
            ScreenTests.MessagesDuring(Sub() Touch(frm.txtItem),
                           Function(f) TypeOf f Is frmUserKeypadAlpha,
                           Sub(f)
                               blnKeypad = True
                               CType(f, frmUserKeypadAlpha).txtValue.Text = strItemNo
                               CType(f, frmUserKeypadAlpha).btnOK.PerformClick()
                           End Sub)
            Assert.IsTrue(blnKeypad)
            Assert.AreEqual(strItemNo, frm.txtItem.Text)
        End Using
    End Sub

    ' The quantity typed for a task's item in the task template is saved once the row is left.
    <Test>
    Public Sub TaskItemQuantityIsSavedWhenItsRowIsLeft()
        gJobID = Database.InsertJob(Database.NewName("J"))
        Dim guidTaskID As Guid = InsertTask(gJobID, "Rough in")
        clsDbilnkTaskItems.Insert(guidTaskID, Database.InsertItem(Database.NewName("CT")), 0, True, Now, 0)
        Using frm As New frmJobAddEdit
            frm.Show()
            ScreenTests.BarButton(frm.UltraExplorerBar1, "Tasks").PerformClick()
            Dim lstMessages As List(Of String) = ScreenTests.MessagesDuring(Sub() DoubleClick(frm.dgTasks, 0),
                Function(f) f.Contains(frm.dgEditTask),
                Sub(f)
                    Dim dgv As DataGridView = ScreenTests.ShownGrid(frm.dgTaskItems)
                    dgv.Focus()
                    dgv.CurrentCell = dgv.Rows(0).Cells("lnkTaskItemsQuantity")
                    dgv.BeginEdit(True)
                    dgv.EditingControl.Text = "4"
                    frm.btnTemplateCancel.Focus()
                    frm.btnTemplateCancel.PerformClick()
                End Sub)
            CollectionAssert.AreEqual({": Warning Low Stock"}, lstMessages)
            frm.Close()
        End Using
        Assert.AreEqual(4, CInt(clsDbilnkTaskItems.GetTaskItemDataset(gJobID, guidTaskID, True).Tables(0).Rows(0)("lnkTaskItemsQuantity")))
    End Sub

    ' A double-click on the task grid's new-row line opens the template on a new task holding the
    ' grid's defaults; OK saves it and the grid keeps it.
    <Test>
    Public Sub NewRowLineMakesANewTaskThroughTheTemplate()
        gJobID = Database.InsertJob(Database.NewName("J"))
        Dim strNextNumber As String = clsDbiTask.GetNextTaskNumber(gJobID)
        Using frm As New frmJobAddEdit
            frm.Show()
            ScreenTests.BarButton(frm.UltraExplorerBar1, "Tasks").PerformClick()
            Dim strNumber As String = ""
            CollectionAssert.IsEmpty(ScreenTests.MessagesDuring(Sub() DoubleClick(frm.dgTasks, 0),
                Function(f) f.Contains(frm.dgEditTask),
                Sub(f)
                    strNumber = frm.ugcpTaskNumber.Text
                    frm.ugcpTaskDescription.Text = "Fit off"
                    frm.btnTemplateOk.PerformClick()
                End Sub))
            Assert.AreEqual(strNextNumber, strNumber)
            Assert.AreEqual(1, frm.dgTasks.Rows.Count)
            Assert.AreEqual("Fit off", frm.dgTasks.Rows(0).Cells("TaskDescription").Value)
            frm.Close()
        End Using
        Dim dtTasks As DataTable = clsDbiTask.GetDataSetLikeSort("TaskOrder", New SqlParameter("@JobID", gJobID)).Tables(0)
        Assert.AreEqual(1, dtTasks.Rows.Count)
        Assert.AreEqual("Fit off", dtTasks.Rows(0)("TaskDescription"))
        Assert.AreEqual(clsDbiTaskPriority.GetID(clsDbiTaskPriority.Priority.Medium), dtTasks.Rows(0)("TaskPriorityID"))
    End Sub

    ' The task grid shows a task's priority by name, offers the priorities to pick, and the picked one
    ' is saved with the task.
    <Test>
    Public Sub TaskPriorityIsShownAndPickedByName()
        gJobID = Database.InsertJob(Database.NewName("J"))
        Dim guidTaskID As Guid = InsertTask(gJobID, "Rough in")
        Using frm As New frmJobAddEdit
            frm.Show()
            ScreenTests.BarButton(frm.UltraExplorerBar1, "Tasks").PerformClick()
            Dim dgv As DataGridView = ScreenTests.ShownGrid(frm.dgTasks)
            Assert.AreEqual("Medium", dgv.Rows(0).Cells("TaskPriorityID").FormattedValue)
            dgv.Focus()
            dgv.CurrentCell = dgv.Rows(0).Cells("TaskPriorityID")
            dgv.BeginEdit(True)
            Dim cmbPicker As ComboBox = CType(dgv.EditingControl, ComboBox)
            Assert.AreEqual(clsDbiTaskPriority.GetDataSetSort("TaskPriorityOrder").Tables(0).Rows.Count, cmbPicker.Items.Count)
            cmbPicker.SelectedIndex = cmbPicker.FindStringExact("High")
            dgv.EndEdit()
            CollectionAssert.IsEmpty(ScreenTests.MessagesDuring(Sub() DoubleClick(frm.dgTasks, 0),
                Function(f) f.Contains(frm.dgEditTask),
                Sub(f) frm.btnTemplateOk.PerformClick()))
            frm.Close()
        End Using
        Dim dtTasks As DataTable = clsDbiTask.GetDataSetLikeSort("TaskOrder", New SqlParameter("@JobID", gJobID)).Tables(0)
        Assert.AreEqual(clsDbiTaskPriority.GetID(clsDbiTaskPriority.Priority.High), dtTasks.Rows(0)("TaskPriorityID"))
    End Sub

    ' The MYOB card search lists only the cards whose name holds the text typed.
    <Test>
    Public Sub MYOBCardSearchListsOnlyMatchingCards()
        Call New MYOBTests().OpenTheCompanyFile()
        Using frm As New frmMYOBContactSelect(frmMYOBContactSelect.enType.Customers)
            CollectionAssert.IsEmpty(ScreenTests.MessagesDuring(AddressOf frm.Show))
            Assert.Greater(frm.dg.Rows.Count, 1)
            frm.txtName.Text = "plumb"
            frm.btnSearch.PerformClick()
            Assert.AreEqual(1, frm.dg.Rows.Count)
            Assert.AreEqual("Westfield Plumbing", frm.dg.Rows(0).Cells("Name").Value)
            frm.Close()
        End Using
    End Sub

    Private Shared Function InsertTask(ByVal lngJobID As Long, ByVal strDescription As String) As Guid
        Return clsDbiTask.Insert(lngJobID & "_1", Now, lngJobID, strDescription, clsDbiTaskPriority.GetID(clsDbiTaskPriority.Priority.Medium), 1, 60D, _
                                 clsDbiTaskStatus.GetID(clsDbiTaskStatus.Status.Active), Now, Now, Nothing, 0, "", False, 1, 0, False, Nothing, "", Nothing)
    End Function

    ''' <summary>Double-clicks a row of the grid as the mouse would (the new-row line is the row after the last).</summary>
    Private Shared Sub DoubleClick(ByVal ctl As Control, ByVal intRow As Integer)
        Dim dgv As DataGridView = ScreenTests.ShownGrid(ctl)
        Dim intColumn As Integer
        While Not dgv.Columns(intColumn).Visible
            intColumn += 1
        End While
        dgv.CurrentCell = dgv.Rows(intRow).Cells(intColumn)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dgv, {New DataGridViewCellEventArgs(intColumn, intRow)})
    End Sub

    ''' <summary>A touch (click) on a control.</summary>
    Private Shared Sub Touch(ByVal ctl As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {EventArgs.Empty})
    End Sub


End Class
