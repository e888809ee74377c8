''' <summary>
''' Pick requests and the pick list, sale orders and the customer picker, and the job screen's
''' tasks, through their screens.
''' </summary>
<TestFixture, Apartment(System.Threading.ApartmentState.STA)>
Public Class IssuePickSalesTests

    ' The request screen saves what is asked of each item, requested by the signed-in contact.
    <Test>
    Public Sub RequestPickSavesTheQuantityAskedAndTheRequester()
        Dim lngJobID As Long = Database.InsertJob(Database.NewName("J"))
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("RP"))
        ' The job's task needs 4 of the item; the request screen lists that task item as its first
        ' grid row.
        clsDbilnkTaskItems.Insert(InsertTask(lngJobID, "Rough in"), lngItemID, 4D, True, Now, 0)
        gJobID = lngJobID
        ' The signed-in contact is set to 1 for this save and put back in the Finally block, so
        ' later tests see the value they had before, even if the save throws.
        Dim lngContactID As Long = gContactID
        gContactID = 1
        Try
            Using frm As New frmJobRequestPick(Nothing)
                frm.Show()
                ' Asking for 2 of the 4 the task needs; the saved request must hold 2, not 4.
                frm.dg.Rows(0).Cells("Require Qty").Value = 2
                frm.btnSave.PerformClick()
            End Using
        Finally
            gContactID = lngContactID
        End Try

        ' The dataset holds the open requests for this job and item; exactly one must exist after
        ' one save.
        Dim dtOpen As DataTable = clsDbiRequestPicking.GetPickingDataSet(lngJobID, lngItemID).Tables(0)
        Assert.AreEqual(1, dtOpen.Rows.Count)
        Assert.AreEqual(2, CInt(dtOpen.Rows(0)("RequestPickingQuantity")))
        Assert.AreEqual(1, CLng(dtOpen.Rows(0)("RequestPickingRequestedBy")))
    End Sub

    ' Pick from the queue issues what the request asks and lists it as picked, so a second Pick
    ' issues nothing more.
    <Test>
    Public Sub PickedRequestIsListedAsPickedAndNotIssuedTwice()
        Dim lngSiteID As Long
        Dim lngLocationID As Long = Database.InsertLocation(lngSiteID)
        Dim lngJobID As Long = Database.InsertJob(Database.NewName("J"))
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("PK"))
        Database.InsertStock(lngItemID, lngLocationID, 10)
        clsDbilnkTaskItems.Insert(InsertTask(lngJobID, "Rough in"), lngItemID, 5D, True, Now, 0)
        Dim guidKey As Guid = Guid.NewGuid
        ' The request asks for 3 of the 5 the task needs, under a key that is also put in the
        ' global below, which the pick list reads.
        clsDbiRequestPicking.Insert(lngJobID, Nothing, lngItemID, Now, "", Today, 3, 1, Nothing, Nothing, Nothing, Nothing, guidKey, False)
        gJobID = lngJobID
        gSiteID = lngSiteID
        g_guidRequestPickingKey = guidKey

        Using frm As New frmJobPickList(True)
            frm.Show()
            ' Pick is clicked twice. The first click issues 3; the second must find nothing left
            ' to pick.
            ScreenTests.BarButton(frm.UltraExplorerBar1, "Pick").PerformClick()
            ScreenTests.BarButton(frm.UltraExplorerBar1, "Pick").PerformClick()
            Dim drLine As DataRow = CType(frm.dg.DataSource, DataSet).Tables(0).Rows(0)
            Assert.AreEqual(3, drLine("Picked"))
            Assert.AreEqual(0, drLine("To Pick"))
            frm.Close()
        End Using
        Dim intIssued As Integer
        ' The quantity issued to the job comes back through the third argument. It must be 3, not
        ' 6, which shows the second Pick issued nothing.
        clsDbiJobItem.GetQuantity(lngJobID, lngItemID, intIssued)
        Assert.AreEqual(3, intIssued)
    End Sub

    ' A search that leaves other orders (and their lines) out lists the orders it matches.
    <Test>
    Public Sub SaleOrderSearchListsTheOrdersItMatches()
        Dim strSaleOrderNo As String = Database.NewName("SO")
        clsDatabaseFunctions.SaleOrderInsert(strSaleOrderNo, Today, 0, "", "", False, False)
        Dim strOtherNo As String = Database.NewName("SO")
        ' A second order with one line of its own, so that a search that also returned other
        ' orders or their lines would give more than one row.
        clsDatabaseFunctions.SaleOrderInsert(strOtherNo, Today, 0, "", "", False, False)
        Dim lngOtherID As Long = CLng(clsDatabaseFunctions.SaleOrderGetDatasetBySaleOrderNo(strOtherNo).Tables(0).Rows(0)("SaleOrderID"))
        clsDatabaseFunctions.SaleOrderItemInsert(lngOtherID, Database.InsertItem(Database.NewName("SOI")), 1, 4, 0)

        Using frmHost As New Form, frm As New frmSaleOrdersView(frmHost)
            frm.Show()
            frm.txtSaleOrderNo.Text = strSaleOrderNo
            ' Any dialog the search opens is answered with OK. An empty result means no message
            ' box appeared during the search.
            CollectionAssert.IsEmpty(Dialogs.During(AddressOf frm.btnSearch.PerformClick, Sub(dlg) Dialogs.Click(dlg, "OK")))
            Dim dtOrders As DataTable = CType(frm.dg.DataSource, DataSet).Tables(0)
            Assert.AreEqual(1, dtOrders.Rows.Count)
            Assert.AreEqual(strSaleOrderNo, dtOrders.Rows(0)("SaleOrderNo"))
            frm.Close()
        End Using
    End Sub

    ' The customer picked for a sale order is the one the order screen shows.
    <Test>
    Public Sub PickedCustomerArrivesOnTheSaleOrder()
        Dim strCustomer As String = Database.NewName("Customer ")
        clsDatabaseFunctions.CompanyInsert("CUS", strCustomer, "", True, "", clsDatabaseFunctions.CompanyTypeGetIDByName("Customer"), "")
        clsDatabaseFunctions.ContactInsert("", "", "Kim", "Nguyen", "", "", "", "", "", "", "", True, 0, _
                                           clsDatabaseFunctions.CompanyGetIDByName(strCustomer, "Customer"), 0, Nothing)
        ' Cleared so that no order ID left in the global by an earlier test is in place when the
        ' screen opens.
        gSaleOrderID = 0

        Using frm As New frmSaleOrderAddEdit
            frm.Show()
            ' The picker opens as a dialog. The answer searches it by the new customer's name and
            ' clicks Select, which must put that name on the order screen.
            Dialogs.During(AddressOf frm.btnCustomer.PerformClick, Sub(dlg)
                                                                       Dim frmSelect As frmCustomerSelect = CType(dlg, frmCustomerSelect)
                                                                       frmSelect.txtName.Text = strCustomer
                                                                       frmSelect.btnSearch.PerformClick()
                                                                       ScreenTests.BarButton(frmSelect.UltraExplorerBar1, "Select").PerformClick()
                                                                   End Sub)
            Assert.AreEqual(strCustomer, frm.txtCustomer.Text)
            frm.Close()
        End Using
    End Sub

    ' A task's note (written by the Note screen) and fixed cost stay when the task is saved again;
    ' a deleted task leaves the task grid.
    <Test>
    Public Sub TaskKeepsItsNoteWhenSavedAgainAndADeletedTaskLeavesTheGrid()
        gJobID = Database.InsertJob(Database.NewName("J"))
        Dim guidTaskID As Guid = InsertTask(gJobID, "Rough in")
        Using frm As New frmJobAddEdit
            frm.Show()
            ' The answer runs once for each modal form. The task template comes first: its fixed
            ' cost is set and Note is clicked, which opens the note dialog. That dialog is
            ' answered by the first branch while the Note click is still waiting on it, so OK is
            ' clicked only once the note has been saved.
            Dialogs.During(Sub() OpenTask(frm), Sub(dlg)
                                                    If TypeOf dlg Is frmTaskNote Then
                                                        CType(dlg, frmTaskNote).txtTaskNote.Text = "Gate code 4711"
                                                        CType(dlg, frmTaskNote).btnSaveExit.PerformClick()
                                                    Else
                                                        frm.ugcpTaskFixCost.Text = "250"
                                                        frm.btnNote.PerformClick()
                                                        frm.btnTemplateOk.PerformClick()
                                                    End If
                                                End Sub)
            Dim drTask As DataRow = clsDbiTask.GetDataSet(guidTaskID).Tables(0).Rows(0)
            Assert.AreEqual("Gate code 4711", drTask("TaskNote"))
            Assert.AreEqual(250D, CDec(drTask("TaskFixCost")))

            ' This time Delete is clicked on the template, and the confirmation message box it
            ' raises is answered Yes.
            Dialogs.During(Sub() OpenTask(frm), Sub(dlg)
                                                    If dlg.GetType().Name = "MessageBoxForm" Then
                                                        Dialogs.Click(dlg, "Yes")
                                                    Else
                                                        frm.btnDelete.PerformClick()
                                                    End If
                                                End Sub)
            ' The task grid may empty only after queued messages have run, so they are pumped for
            ' up to 2 seconds until no rows are left.
            Dim dtmWait As Date = Now.AddSeconds(2)
            Do While Now < dtmWait AndAlso CType(frm.dgTasks.DataSource, DataSet).Tables(0).Rows.Count > 0
                Application.DoEvents()
            Loop
            Assert.AreEqual(0, CType(frm.dgTasks.DataSource, DataSet).Tables(0).Rows.Count)
            frm.Close()
        End Using
    End Sub

    ''' <summary>Opens the task grid's first row in its edit template, as a double-click does.</summary>
    Private Shared Sub OpenTask(ByVal frm As frmJobAddEdit)
        ' The task grid holds a DataGridView among its child controls, and the double-click is
        ' raised on that one.
        Dim dgv As DataGridView = frm.dgTasks.Controls.OfType(Of DataGridView)().First()
        ' OnCellDoubleClick is protected, so it is called by reflection, with column 0 and row 0
        ' giving the first row.
        dgv.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dgv, {New DataGridViewCellEventArgs(0, 0)})
    End Sub

    Private Shared Function InsertTask(ByVal lngJobID As Long, ByVal strDescription As String) As Guid
        ' The task number is the job ID followed by "_1" (job 42 gives "42_1"); the task has
        ' medium priority and active status, and its key comes back as a Guid.
        Return clsDbiTask.Insert(lngJobID & "_1", Now, lngJobID, strDescription, clsDbiTaskPriority.GetID(clsDbiTaskPriority.Priority.Medium), 1, 60D, _
                                 clsDbiTaskStatus.GetID(clsDbiTaskStatus.Status.Active), Now, Nothing, Nothing, 0, "", False, 1, 0, False, Nothing, "", Nothing)
    End Function


End Class

''' <summary>
''' Runs a step that opens dialogs or message boxes, handing each one (once shown) to an answer that
''' must close it; returns the text of each message box shown.
''' </summary>
Friend Class Dialogs

    Public Shared Function During(ByVal act As Action, ByVal answer As Action(Of Form)) As List(Of String)
        Dim lstSeen As New List(Of Form)
        Dim lstMessages As New List(Of String)
        ' The Windows Forms timer ticks on the UI thread, and only while messages are pumped, so
        ' it sees dialogs while act is blocked in their modal loops.
        Using tmr As New Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     ' The open forms are copied before they are walked, so forms
                                     ' opening or closing during the walk don't disturb the
                                     ' enumeration.
                                     For Each frm As Form In New ArrayList(Application.OpenForms)
                                         ' Each visible modal form is handled once; lstSeen keeps
                                         ' a form from being answered again on later ticks while
                                         ' it is still closing.
                                         If frm.Visible AndAlso frm.Modal AndAlso Not lstSeen.Contains(frm) Then
                                             lstSeen.Add(frm)
                                             ' The caption and the private text field are joined
                                             ' as "caption: text", so a message box with no
                                             ' caption gives ": Error transferring data".
                                             If frm.GetType().Name = "MessageBoxForm" Then lstMessages.Add(frm.Text & ": " & CStr(frm.GetType().GetField("msgbox_text", _
                                                 Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)))
                                             ' BeginInvoke queues the answer, so this tick returns
                                             ' first. An answer that opens a further dialog is
                                             ' then itself caught by a later tick.
                                             frm.BeginInvoke(answer, frm)
                                         End If
                                     Next
                                 End Sub
            ' Started before act, so dialogs act shows are seen. The timer is disposed when act
            ' returns, so nothing is answered after that; an answer that never closes its dialog
            ' keeps act from returning.
            tmr.Start()
            act()
        End Using
        Return lstMessages
    End Function

    ''' <summary>Clicks the button of a dialog or message box that shows strText.</summary>
    Public Shared Sub Click(ByVal dlg As Form, ByVal strText As String)
        ' A depth-first walk over all nested controls, starting at the form. It clicks the first
        ' button whose text, with the ampersands taken out, matches ("&Yes" matches "Yes"), and
        ' does nothing if none matches.
        Dim stkControls As New Stack(Of Control)({dlg})
        Do While stkControls.Count > 0
            Dim ctl As Control = stkControls.Pop()
            If TypeOf ctl Is IButtonControl AndAlso ctl.Text.Replace("&", "") = strText Then
                CType(ctl, IButtonControl).PerformClick()
                Exit Sub
            End If
            For Each ctlChild As Control In ctl.Controls
                stkControls.Push(ctlChild)
            Next
        Loop
    End Sub

End Class
