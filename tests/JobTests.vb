''' <summary>
''' Jobs and their tasks: copying, task numbers, the pick list, what was issued to the job spread
''' over its tasks, and the job sheet.
''' </summary>
<TestFixture>
Public Class JobTests

    ''' <summary>
    ''' Every task made here has medium priority and Complete status. The copy test relies on the
    ''' copy reading Active instead. The task number, description and order come from the caller,
    ''' and the new task's Guid is returned.
    ''' </summary>
    Private Shared Function InsertTask(ByVal lngJobID As Long, ByVal strTaskNumber As String, ByVal strDescription As String, Optional ByVal intOrder As Integer = 1) As Guid
        Return clsDbiTask.Insert(strTaskNumber, Now, lngJobID, strDescription, clsDbiTaskPriority.GetID(clsDbiTaskPriority.Priority.Medium), intOrder, 60D, _
                                 clsDbiTaskStatus.GetID(clsDbiTaskStatus.Status.Complete), Now, Now, Nothing, 100, "", True, 1, 0, False, Nothing, "", Nothing)
    End Function

    ''' <summary>
    ''' The copy keeps the one task, its item quantity of 4 and the contact. The task's status goes
    ''' from Complete to Active, nothing is picked and the number gets " (Copy)". JobIsComplete is
    ''' False whatever the original was created with.
    ''' </summary>
    <Test>
    Public Sub CopiedJobCarriesItsTasksItemsAndContactsAndStartsAfresh()
        Dim strJobNo As String = Database.NewName("J")
        Dim lngJobID As Long = Database.InsertJob(strJobNo, True)
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("JI"))
        clsDbilnkTaskItems.Insert(InsertTask(lngJobID, lngJobID & "_1", "Rough in"), lngItemID, 4D, True, Now, 4)
        clsDbiJobContacts.Insert(Nothing, lngJobID, "Fred Foreman", "0400 000 000", "", "", True)

        Dim lngCopyID As Long = clsDbiJob.Copy(lngJobID)

        Assert.AreNotEqual(lngJobID, lngCopyID)
        Assert.AreEqual(strJobNo & " (Copy)", clsDbiJob.GetNumber(lngCopyID))
        ' CreateJobReport gives one row per task item, so one task with one item gives one row.
        Dim dtSheet As DataTable = clsDbiJob.CreateJobReport(lngCopyID).Tables(0)
        Assert.AreEqual(1, dtSheet.Rows.Count)
        Assert.AreEqual("Rough in", dtSheet.Rows(0)("TaskDescription"))
        Assert.AreEqual("Active", dtSheet.Rows(0)("TaskStatusDescription"))
        Assert.AreEqual(4, CInt(dtSheet.Rows(0)("lnkTaskItemsQuantity")))
        Assert.AreEqual(0, CInt(dtSheet.Rows(0)("lnkTaskItemsPicked")))
        Assert.AreEqual("Fred Foreman", clsDbiJobContacts.GetDataSet(New SqlParameter("@JobID", lngCopyID)).Tables(0).Rows(0)("JobContactName"))
        Assert.IsFalse(clsDbiJob.GetDataRow(lngCopyID).JobIsComplete)
    End Sub

    ' A task copied within its job takes the job's next task number, whatever gaps the numbers have.
    <Test>
    Public Sub CopiedTaskTakesTheJobsNextTaskNumber()
        Dim lngJobID As Long = Database.InsertJob(Database.NewName("J"))
        ' A job with no tasks yet starts at its ID followed by "_1".
        Assert.AreEqual(lngJobID & "_1", clsDbiTask.GetNextTaskNumber(lngJobID))
        Dim guidTaskID As Guid = InsertTask(lngJobID, lngJobID & "_1", "Rough in")
        ' With "_1" and "_7" present, the copy gets "_8". The highest suffix plus one is used, not
        ' the task count plus one, which would give "_3".
        InsertTask(lngJobID, lngJobID & "_7", "Fit off")

        Dim guidCopyID As Guid = clsDbiTask.Copy(guidTaskID, lngJobID)

        Assert.IsTrue(clsDbiTask.CheckID(guidCopyID))
        Assert.AreEqual(lngJobID & "_8", clsDbiTask.GetDataSet(guidCopyID).Tables(0).Rows(0)("TaskNumber"))
        Assert.AreEqual(3, clsDbiTask.GetTasksID(lngJobID).Tables(0).Rows.Count)
    End Sub

    ' The request-pick screen asks for what the job's tasks require, one line per item.
    <Test>
    Public Sub PickListAddsUpWhatTheJobsTasksRequire()
        Dim lngJobID As Long = Database.InsertJob(Database.NewName("J"))
        Dim strItemNo As String = Database.NewName("PL")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        Dim lngNotNeededID As Long = Database.InsertItem(Database.NewName("PL"))
        Dim guidFirstID As Guid = InsertTask(lngJobID, lngJobID & "_1", "Rough in")
        Dim guidSecondID As Guid = InsertTask(lngJobID, lngJobID & "_2", "Fit off")
        ' The two lines with True in the fourth argument add up to 3 + 2 = 5. The 9 inserted with
        ' False is left out, and the item needing 0 gets no line at all.
        clsDbilnkTaskItems.Insert(guidFirstID, lngItemID, 3D, True, Now, 0)
        clsDbilnkTaskItems.Insert(guidSecondID, lngItemID, 2D, True, Now, 0)
        clsDbilnkTaskItems.Insert(guidSecondID, lngItemID, 9D, False, Now, 0)
        clsDbilnkTaskItems.Insert(guidSecondID, lngNotNeededID, 0D, True, Now, 0)

        Dim dtPickList As DataTable = clsDbilnkTaskItems.GetTaskItemPickListDataset(lngJobID, True).Tables(0)
        Assert.AreEqual(1, dtPickList.Rows.Count)
        Assert.AreEqual(strItemNo, dtPickList.Rows(0)("ItemNo"))
        Assert.AreEqual(5, CInt(dtPickList.Rows(0)("lnkTaskItemsQuantity")))
    End Sub

    ' What was issued to the job fills the item's task lines in date order, each up to what it
    ' requires, the last taking the rest; an item not issued shows nothing picked.
    <Test>
    Public Sub IssuedQuantityFillsTheTaskItemsInOrder()
        Dim lngJobID As Long = Database.InsertJob(Database.NewName("J"))
        Dim lngItemID As Long = Database.InsertItem(Database.NewName("UP"))
        Dim guidTaskID As Guid = InsertTask(lngJobID, lngJobID & "_1", "Rough in")
        ' Two lines of 5 each, dated two hours and one hour ago, with 4 + 3 = 7 issued. The
        ' earlier line fills to 5 and the later takes the remaining 2. The third line's item was
        ' never issued, so it reads 0 even though it was inserted with 1.
        Dim guidFirstID As Guid = clsDbilnkTaskItems.Insert(guidTaskID, lngItemID, 5D, True, Now.AddHours(-2), 0)
        Dim guidSecondID As Guid = clsDbilnkTaskItems.Insert(guidTaskID, lngItemID, 5D, True, Now.AddHours(-1), 0)
        Dim guidNotIssuedID As Guid = clsDbilnkTaskItems.Insert(guidTaskID, Database.InsertItem(Database.NewName("UP")), 2D, True, Now, 1)
        clsDatabaseFunctions.JobItemInsert(lngJobID, lngItemID, 4)
        clsDatabaseFunctions.JobItemInsert(lngJobID, lngItemID, 3)

        clsDbilnkTaskItems.UpdatePickedQty(lngJobID)

        Assert.AreEqual(5, clsDbilnkTaskItems.GetDataRow(guidFirstID).lnkTaskItemsPicked)
        Assert.AreEqual(2, clsDbilnkTaskItems.GetDataRow(guidSecondID).lnkTaskItemsPicked)
        Assert.AreEqual(0, clsDbilnkTaskItems.GetDataRow(guidNotIssuedID).lnkTaskItemsPicked)
    End Sub

    ''' <summary>
    ''' The planned item's 1 issued matches its task line. The extra item has no task line, so
    ''' CorrectInstalledItem gives it a line with 3 picked on the task described "Misc".
    ''' </summary>
    <Test>
    Public Sub ItemsIssuedOutsideTheTasksGoToTheMiscTask()
        Dim lngJobID As Long = Database.InsertJob(Database.NewName("J"))
        Dim lngPlannedID As Long = Database.InsertItem(Database.NewName("MI"))
        Dim lngExtraID As Long = Database.InsertItem(Database.NewName("MI"))
        clsDbilnkTaskItems.Insert(InsertTask(lngJobID, lngJobID & "_1", "Rough in"), lngPlannedID, 1D, True, Now, 0)
        Dim guidMiscID As Guid = InsertTask(lngJobID, lngJobID & "_2", "Misc")
        clsDatabaseFunctions.JobItemInsert(lngJobID, lngPlannedID, 1)
        clsDatabaseFunctions.JobItemInsert(lngJobID, lngExtraID, 3)

        clsDbilnkTaskItems.CorrectInstalledItem(lngJobID)

        Dim dtMisc As DataTable = clsDbilnkTaskItems.GetTaskItemDataset(lngJobID, guidMiscID, True).Tables(0)
        Assert.AreEqual(1, dtMisc.Rows.Count)
        Assert.AreEqual(lngExtraID, CLng(dtMisc.Rows(0)("ItemID")))
        Assert.AreEqual(3, clsDbilnkTaskItems.GetDataRow(CType(dtMisc.Rows(0)("ilnkTaskItemsID"), Guid)).lnkTaskItemsPicked)
    End Sub

    ' The job sheet: a row per task item, the minutes worked from the time sheets (start to end),
    ' and the task's material cost at cost price.
    <Test>
    Public Sub JobSheetShowsTaskItemsTimeWorkedAndMaterialCost()
        Dim lngJobID As Long = Database.InsertJob(Database.NewName("J"))
        Dim strItemNo As String = Database.NewName("JS")
        Dim lngItemID As Long = Database.InsertItem(strItemNo)
        clsDbiItemPrice.Insert(lngItemID, Today, 2.5D, 2.5D, 4D, 0, 0, 0, 0, 0, True)
        Dim guidTaskID As Guid = InsertTask(lngJobID, lngJobID & "_1", "Rough in")
        clsDbilnkTaskItems.Insert(guidTaskID, lngItemID, 4D, True, Now, 1)
        ' The Travel task has no items and comes second by order, so the second report row has a
        ' null ItemNo.
        InsertTask(lngJobID, lngJobID & "_2", "Travel", 2)
        Dim dtStart As Date = Today.AddHours(8)
        ' The S entry at 08:00 and the E entry at 09:30 are 90 minutes apart, which is what
        ' TaskActualTime reports.
        clsDbiTimeSheet.Insert(dtStart, 1, lngJobID, guidTaskID, dtStart, Nothing, "", clsDbiTimeSheetAction.Insert("S", "start"))
        clsDbiTimeSheet.Insert(dtStart, 1, lngJobID, guidTaskID, dtStart.AddMinutes(90), Nothing, "", clsDbiTimeSheetAction.Insert("E", "end"))

        Dim dtSheet As DataTable = clsDbiJob.CreateJobReport(lngJobID).Tables(0)
        Assert.AreEqual(2, dtSheet.Rows.Count)
        Assert.AreEqual(strItemNo, dtSheet.Rows(0)("ItemNo"))
        Assert.AreEqual(90.0, CDbl(dtSheet.Rows(0)("TaskActualTime")))
        Assert.AreEqual(DBNull.Value, dtSheet.Rows(1)("ItemNo"))
        ' Four units at the 2.5 price inserted above give 10 when the last argument is False. With
        ' True the result is 2.5.
        Assert.AreEqual(10D, clsDbiTask.GetMaterialCost(guidTaskID, -1, False))
        Assert.AreEqual(2.5D, clsDbiTask.GetMaterialCost(guidTaskID, -1, True))
    End Sub

End Class
