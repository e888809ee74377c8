' Loads and filters the job's recertification grid, sets up the job form when it opens, and routes
' the side bar's commands. On load, a positive gJobID means an existing job: pending items are
' imported, every grid is filled, and the Tasks, Items, KPI and Recertification pages are enabled.
' Any other gJobID means a new job: those pages stay disabled and the dates get defaults. The tab
' control and the explorer bar each select the matching page in the other, and bar items dispatch
' on group text and then item text. Report commands pass their choices to frmReportsViewer through
' globals such as gRptFileName, which are set before the viewer is created.
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinExplorerBar
Imports System.ComponentModel

Partial Public Class frmJobAddEdit
    Inherits System.Windows.Forms.Form

#Region "Module Data"
#End Region

#Region "Recertification"
    ''' <summary>
    ''' Runs a single parameterised query for one job, filtered by the serial-number text box and
    ''' the two date pickers, then rebinds dgRecertification. Load calls it once, and btnSearch
    ''' calls it again whenever the filter changes.
    ''' </summary>
    Private Sub PopulatedgRecertification(ByVal lngjobID As Long)
        Dim ds As New DataSet
        Dim sqlString As String
        ' Wrapping the text in % makes this a contains-match on the serial number; an empty box
        ' gives "%%", which matches every serial.
        Dim strScanSerialNumber As String = "%" & txtRecertificationSerialNumber.Text & "%"
        ' The fixed yyyy-MM-dd layout keeps the parameter text independent of the machine's date
        ' format. The start is padded to midnight and the end to 23:59:59, so the inclusive
        ' BETWEEN covers both whole days.
        Dim strStartDate As String = Format(dtRecertificationStart.Value, "yyyy-MM-dd") & " 00:00:00"
        Dim strEndDate As String = Format(dtRecertificationEnd.Value, "yyyy-MM-dd") & " 23:59:59"

        ' Because every join is an INNER JOIN, a recertification appears only if its serial has a
        ' tracking row with inventory and an item, and it has a contact and all four lookup rows.
        ' Rows are sorted newest first.
        sqlString = "SELECT iRecertification.RecertificationID, iRecertification.JobID, iRecertification.RecertificationDate, xContacts.ContactFirstName, xContacts.ContactLastName, " & _
                    "iItem.ItemNo, iItem.ItemDescription, iInventoryItemTracking.SerialNumber, iRecertificationConnectionToStructure.RecertificationConnectionToStructure, iRecertificationCondition.RecertificationCondition, " & _
                    "iRecertificationLayoutQuality.RecertificationLayoutQuality, iRecertificationSignage.RecertificationSignage, iRecertification.RecertificationLongitutde, iRecertification.RecertificationLatitude " & _
                    "FROM iRecertification INNER JOIN iInventoryItemTracking ON iRecertification.RecertificationSerialNumber = iInventoryItemTracking.SerialNumber INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN xContacts ON iRecertification.ContactID = xContacts.ContactID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iRecertificationCondition ON iRecertification.RecertificationConditionID = iRecertificationCondition.RecertificationConditionID INNER JOIN iRecertificationConnectionToStructure ON iRecertification.RecertificationConnectionToStructureID = iRecertificationConnectionToStructure.RecertificationConnectionToStructureID INNER JOIN iRecertificationLayoutQuality ON iRecertification.RecertificationLayoutQualityID = iRecertificationLayoutQuality.RecertificationLayoutQualityID INNER JOIN iRecertificationSignage ON iRecertification.RecertificationSignageID = iRecertificationSignage.RecertificationSignageID " & _
                    "WHERE (iRecertification.JobID = @JobID) AND (iInventoryItemTracking.SerialNumber LIKE @SerialNumber) AND  (iRecertification.RecertificationDate BETWEEN CONVERT(DATETIME, @StartDate, 102) AND CONVERT(DATETIME, @EndDate, 102)) " & _
                    "ORDER BY iRecertification.RecertificationDate DESC"

        Using cn As New SqlConnection(gConnectionString)
            Dim cmSelect As New SqlCommand(sqlString, cn)
            cn.Open()
            With cmSelect
                ' User text reaches the query only as parameter values and is never concatenated
                ' into the SQL string.
                .Parameters.AddWithValue("@JobID", lngjobID).Value = lngjobID
                .Parameters.AddWithValue("@SerialNumber", strScanSerialNumber).Value = strScanSerialNumber
                .Parameters.AddWithValue("@StartDate", strStartDate)
                .Parameters.AddWithValue("@EndDate", strEndDate)
            End With
            Dim da As New SqlDataAdapter(cmSelect)
            ' Fill names the result table iRecertification, and the grid binds to that table
            ' through the DataSet.
            da.Fill(ds, "iRecertification")
            cn.Close()

        End Using

        dgRecertification.DataSource = ds
        dgRecertification.DataBind()
        ' The row edit template is attached to band 0 after each bind, so editing a row opens
        ' dgRecertificationEdit.
        dgRecertification.DisplayLayout.Bands(0).RowEditTemplate = dgRecertificationEdit

    End Sub

    ''' <summary>
    ''' Runs when the grid builds its layout after DataBind. Every column key used here must match a
    ''' column name returned by the SELECT in PopulatedgRecertification.
    ''' </summary>
    Private Sub dgRecertification_InitializeLayout(ByVal sender As Object, _
                                                   ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgRecertification.InitializeLayout
        ' The ID columns stay in the bound data for code to read but are not shown to the user.
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationID").Hidden = True
        dgRecertification.DisplayLayout.Bands(0).Columns("JobID").Hidden = True
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationDate").Header.Caption = "Date"
        ' Shows day-first dates with a 12-hour time and an AM/PM marker.
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationDate").Format = "dd/MM/yyyy hh:mm tt"
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationDate").Width = 120
        dgRecertification.DisplayLayout.Bands(0).Columns("ContactFirstName").Header.Caption = "First Name"
        dgRecertification.DisplayLayout.Bands(0).Columns("ContactFirstName").Width = 100
        dgRecertification.DisplayLayout.Bands(0).Columns("ContactLastName").Header.Caption = "Last Name"
        dgRecertification.DisplayLayout.Bands(0).Columns("ContactLastName").Width = 100
        dgRecertification.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dgRecertification.DisplayLayout.Bands(0).Columns("ItemNo").Width = 100
        dgRecertification.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"
        dgRecertification.DisplayLayout.Bands(0).Columns("ItemDescription").Width = 200
        dgRecertification.DisplayLayout.Bands(0).Columns("SerialNumber").Header.Caption = "Serial Number"
        dgRecertification.DisplayLayout.Bands(0).Columns("SerialNumber").Width = 100
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationConnectionToStructure").Header.Caption = "Connection To Structure"
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationConnectionToStructure").Width = 150
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationCondition").Header.Caption = "Condition"
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationCondition").Width = 150
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationLayoutQuality").Header.Caption = "Layout/Quality"
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationLayoutQuality").Width = 150
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationSignage").Header.Caption = "Signage"
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationSignage").Width = 150
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationLongitutde").Header.Caption = " Longitutde"
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationLongitutde").Width = 80
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationLatitude").Header.Caption = "Latitude"
        dgRecertification.DisplayLayout.Bands(0).Columns("RecertificationLatitude").Width = 80

    End Sub

    Private Sub btnTemplateOk2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTemplateOk2.Click
        dgRecertificationEdit.Close(False)
    End Sub

#End Region

#Region "Form"

    Private Sub frmJobAddEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With KeyPreview on, the form receives key events before the focused control does.
        Me.KeyPreview = True

        'Check menu privileges
        MenuPrivilege()

        'Check combo boxes
        PopulateCombo()

        ' m_tmr works as a one-shot: each tick switches it off before reloading tasks, so enabling
        ' it schedules a single task-grid refresh about 100 ms later.
        m_tmr.Interval = 100
        m_intPercentageComplete = 0

        If gJobID > 0 Then

            ' The item import and the move of unassigned items run before any grid is populated,
            ' so the grids already show their results.
            clsDbiRecertification.ImportItems(gJobID)

            clsDbiTask.MoveUnassignedItemToMiscTask(gJobID)

            ' The format string keeps the current month and year but fixes the day text at 1 and
            ' the time at midnight. That string is then converted back into a date for the picker,
            ' so the default range runs from the start of the month to now.
            dtRecertificationStart.Value = Format(Now(), "1/MM/yyyy 00:00:00")
            dtRecertificationEnd.Value = Now()

            'Populate Edit Part of the Task
            PopulateForm()

            PopulatedgTasks()

            PopulateItemGrid()

            PopulateKPIdg(gJobID)

            PopulatedgRecertification(gJobID)

            ' For an existing job the start date is locked and both dates come from the
            ' timesheets; a job with none keeps its own dates.
            cmbStartDate.ReadOnly = True
            cmbStartDate.Value = If(clsDbiTimeSheet.GetStartJobDate(gJobID), cmbStartDate.Value)
            cmbFinishDate.Value = If(clsDbiTimeSheet.GetFinishJobDate(gJobID), cmbFinishDate.Value)

            ' Each page is enabled together with its explorer-bar group. These keys must match the
            ' ones used by the side-bar handlers below.
            Recertification.Tabs("Tasks").Enabled = True
            UltraExplorerBar1.Groups("Tasks").Enabled = True
            Recertification.Tabs("Items").Enabled = True
            UltraExplorerBar1.Groups("Items").Enabled = True
            Recertification.Tabs("KPI").Enabled = True
            UltraExplorerBar1.Groups("KPI").Enabled = True
            Recertification.Tabs("Recertification").Enabled = True
            UltraExplorerBar1.Groups("Recertification").Enabled = True
            GetTotalJobTime(gJobID)

            If clsDbiJob.CheckItemRemove(gJobID) = True Then
                txtJobNumber.ReadOnly = True
                btnAutoNumber.Enabled = False
            End If

        Else
            ' For a new job, the manager defaults to the current user's contact.
            cmbManager.Value = ApplicationVariables.gContactID

            Recertification.Tabs(0).TabControl.Focus()

            ' The job-dependent pages remain disabled while gJobID is not positive.
            Recertification.Tabs("Tasks").Enabled = False
            UltraExplorerBar1.Groups("Tasks").Enabled = False
            Recertification.Tabs("Items").Enabled = False
            UltraExplorerBar1.Groups("Items").Enabled = False
            Recertification.Tabs("KPI").Enabled = False
            UltraExplorerBar1.Groups("KPI").Enabled = False
            Recertification.Tabs("Recertification").Enabled = False
            UltraExplorerBar1.Groups("Recertification").Enabled = False

            txtJobNumber.Focus()

            cmbStartDate.Value = Now()
            ' A new job defaults to starting now and finishing one day later.
            cmbFinishDate.Value = Now().AddDays(1)

            Application.DoEvents()

        End If

    End Sub
#End Region

#Region "Side Bar"
    ''' <summary>
    ''' Keeps the explorer bar in step with the tab control. The tab key "Information" maps to the
    ''' group "Job", and every other key maps to a group of the same name. Any other key selects
    ''' nothing.
    ''' </summary>
    Private Sub UltraTabControl1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles Recertification.SelectedTabChanged

        Select Case Recertification.ActiveTab.Key
            Case "Information"
                UltraExplorerBar1.Groups("Job").Selected = True
            Case "Tasks"
                UltraExplorerBar1.Groups("Tasks").Selected = True
            Case "Items"
                UltraExplorerBar1.Groups("Items").Selected = True
            Case "KPI"
                UltraExplorerBar1.Groups("KPI").Selected = True
            Case "Recertification"
                UltraExplorerBar1.Groups("Recertification").Selected = True

        End Select


    End Sub

    ''' <summary>
    ''' Dispatch uses the captions shown on the bar, first the group text and then the item text, so
    ''' renaming a caption in the designer silently disables its command.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        Select Case e.Item.Group.Text

            Case "Job"
                Select Case e.Item.Text
                    Case "Save"
                        Save()
                    Case "Print Label"
                        PrintLabel()
                    Case "Job Report"
                        Dim sComp As String
                        ' The configured company name selects the report file. An empty or
                        ' unrecognised value keeps the generic report assigned on the next line.
                        sComp = clsDatabaseFunctions.ConfigurationGetValue("Registered Company")
                        gRptFileName = "\Reports\rptJobDetailsGeneric.rpt"
                        If String.IsNullOrEmpty(sComp) Then
                            gRptFileName = "\Reports\rptJobDetailsGeneric.rpt"
                        ElseIf sComp = "Talvomex Plumbing" Then
                            gRptFileName = "\Reports\rptJobDetails_Talvomex.rpt"
                        ElseIf sComp = "Pelvoro Belnorel" Then
                            gRptFileName = "\Reports\rpt_GJ_JobDetails.rpt"
                        ElseIf sComp = "Torrerio" Then
                            gRptFileName = "\Reports\rpt_SM_JobSheet.rpt"
                        End If

                        ' The viewer gets its report only through gRptFileName, which is why that
                        ' global is set before the viewer is created.
                        Dim rptView As New frmReportsViewer
                        rptView.ShowDialog()
                    Case "Job Sheet"
                        Dim sComp As String
                        ' This uses the same selection as Job Report, except that the last company
                        ' match picks a task sheet instead of a job sheet.
                        sComp = clsDatabaseFunctions.ConfigurationGetValue("Registered Company")
                        gRptFileName = "\Reports\rptJobDetailsGeneric.rpt"
                        If String.IsNullOrEmpty(sComp) Then
                            gRptFileName = "\Reports\rptJobDetailsGeneric.rpt"
                        ElseIf sComp = "Talvomex Plumbing" Then
                            gRptFileName = "\Reports\rptJobDetails_Talvomex.rpt"
                        ElseIf sComp = "Pelvoro Belnorel" Then
                            gRptFileName = "\Reports\rpt_GJ_JobDetails.rpt"
                        ElseIf sComp = "Torrerio" Then
                            gRptFileName = "\Reports\rpt_SM_TaskSheet.rpt"
                        End If

                        Dim rptview2 As New frmReportsViewer
                        rptview2.ShowDialog()

                    Case "Invoice"

                        Dim objClsMyob As New clsMYOBInterface()

                        ' An incomplete job opens the partial-invoice dialog. A completed job is
                        ' only saved.
                        If Not chkIsComplete.Checked Then
                            ' Description and site are joined with a colon after their control
                            ' characters are stripped.
                            Dim InvoiceText As String = clsGeneralMethods.StripControlChars(txtJobDescription.Text, True) & ":" & clsGeneralMethods.StripControlChars(txtSite.Text, True)

                            ' Replacing CR+LF before a lone CR turns each line break into a single
                            ' colon. For example, "a" CR LF "b" becomes "a:b" rather than "a::b".
                            InvoiceText = Replace(InvoiceText, vbCrLf, ":")
                            InvoiceText = Replace(InvoiceText, vbCr, ":")

                            Dim InvoiceForm As New frmPartialInvoice(txtCustomer.Text, txtQuotePrice.Value, txtJobNumber.Text, InvoiceText)
                            InvoiceForm.ShowDialog()
                        Else
                            Save()
                        End If

                    Case "Exit"
                        Me.Close()
                End Select

            Case "Tasks"
                Select Case e.Item.Text
                    Case "Copy"
                        ' The first cell of the active task row is read as the task Guid and
                        ' stored in the global before the copy. The copy's new ID is kept in
                        ' m_guidCopyTaskID, and the task grid is reloaded to show it.
                        ApplicationVariables.g_guidJobTaskID = CType(dgTasks.ActiveRow.Cells(0).Value, Guid)
                        m_guidCopyTaskID = clsDbiTask.Copy(ApplicationVariables.g_guidJobTaskID, ApplicationVariables.gJobID)
                        PopulatedgTasks()
                    Case "Request Pick"
                        Dim objfrmJobRequestPickView As New frmJobRequestPick(Nothing)
                        objfrmJobRequestPickView.ShowDialog()
                    Case "Pick List"
                        ' The dialog is modal, so the item grid is reloaded only after the pick
                        ' list closes.
                        Dim objfrmJobPickList As New frmJobPickList(False)
                        objfrmJobPickList.ShowDialog()
                        PopulateItemGrid()
                    Case "Exit"
                        Me.Close()
                End Select

            Case "Items"
                Select Case e.Item.Text
                    Case "Add"
                        Dim objfrmInventorySelect As New frmInventorySelect
                        objfrmInventorySelect.ShowDialog()
                        PopulateItemGrid()
                    Case "Delete"
                        ' An empty grid shows a message instead of reading a row. Otherwise, the
                        ' active row's first cell is passed to the quantity dialog through
                        ' gJobItemID.
                        If dg.Rows.Count <> 0 Then
                            gJobItemID = dg.ActiveRow.Cells(0).Value
                            Dim objfrmJobItemDeleteQty As New frmJobItemDeleteQty
                            objfrmJobItemDeleteQty.ShowDialog()
                            PopulateItemGrid()
                        Else
                            MsgBox("There is no record", MsgBoxStyle.Exclamation, "Item")
                        End If
                    Case "Return"
                        Dim objfrmJobReturnList As New frmJobReturnList
                        objfrmJobReturnList.ShowDialog()
                        PopulateItemGrid()
                    Case "Exit"
                        Me.Close()
                End Select

            Case "KPI"
                Select Case e.Item.Text
                    Case "Exit"
                        Me.Close()
                End Select

            Case "Recertification"
                Select Case e.Item.Text
                    Case "Print"
                        ' The report receives the picker values and the raw serial text, not the
                        ' whole-day padded strings or the % wildcards that
                        ' PopulatedgRecertification builds for its query.
                        gRptFileName = "\Reports\rptRecertification.rpt"
                        gFromDate = dtRecertificationStart.Value
                        gToDate = dtRecertificationEnd.Value
                        g_strSerialNumber = txtRecertificationSerialNumber.Text

                        Dim rptView As New frmReportsViewer
                        rptView.ShowDialog()

                    Case "Exit"
                        Me.Close()
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' This is the reverse of the tab mapping above: the "Job" group selects the "Information" tab,
    ''' and every other group selects the tab with the same key. Both maps must change together.
    ''' </summary>
    Private Sub UltraExplorerBar1_GroupClick(ByVal sender As Object, _
    ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) _
    Handles UltraExplorerBar1.GroupClick

        Select Case e.Group.Text

            Case "Job"
                Recertification.Tabs("Information").Selected = True
            Case "Tasks"
                Recertification.Tabs("Tasks").Selected = True
            Case "Items"
                Recertification.Tabs("Items").Selected = True
            Case "KPI"
                Recertification.Tabs("KPI").Selected = True
            Case "Recertification"
                Recertification.Tabs("Recertification").Selected = True


        End Select

    End Sub
#End Region

#Region "Timer"

    Private Sub m_tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_tmr.Tick

        ' The timer is switched off before the reload, so each time it is enabled it produces
        ' exactly one refresh.
        m_tmr.Enabled = False

        PopulatedgTasks()

    End Sub

#End Region

#Region "Remove Item"
    Private Sub btnRemoveItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveItem.Click

        Dim lnktaskitemsID As Guid
        Dim strTemp As String

        ' Both values come from the active row by column key, so those keys must exist in the
        ' task-items grid.
        lnktaskitemsID = CType(dgTaskItems.ActiveRow.Cells("ilnkTaskItemsID").Value, Guid)
        strTemp = CType(dgTaskItems.ActiveRow.Cells("ItemDescription").Value, String)

        ' Yes is the default button. Only Yes deletes the link row and reloads the task items; No
        ' leaves the list unchanged.
        Select Case MessageBox.Show("You are about to delete '" + strTemp + "' from list. Do you want to proceed?", "Removing item from Task", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Case DialogResult.Yes
                clsDbilnkTaskItems.Delete(lnktaskitemsID)
                PopulateTaskItems()
            Case DialogResult.No
                Exit Sub
        End Select

    End Sub
#End Region

#Region "Recertification Button"
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        ' Reruns the recertification query using the current serial text and the date range.
        PopulatedgRecertification(gJobID)

    End Sub

#End Region

#Region "Task Note"
    Private Sub btnNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNote.Click

        ' idTask starts as the empty Guid. The note dialog opens only if it is no longer empty
        ' after SaveTask.
        Dim idTask As Guid
        SaveTask(idTask)

        If idTask <> Nothing Then

            Dim task As frmTaskNote = New frmTaskNote(idTask)
            task.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
            ' explicitly here.
            task.Dispose()

        End If
    End Sub
#End Region

End Class
