' Handles the task and KPI edit templates of the job form. SaveTask reads the task template's cell
' proxies and checks the required fields. It then works out the duration and default dates,
' inserts or updates the task through clsDbiTask, and hands the task id back by reference. The OK
' and add-item buttons both call SaveTask first: OK then refreshes the job's allowable time from
' the database, and add-item needs the saved task id before linking an item. The KPI part binds
' the grid, sets up its columns and new-row defaults, and saves template edits, numbering new KPIs
' after the highest active one. The code shares gJobID, m_guidTaskID and m_tmr with the rest of
' the form.
Imports Primeworks.Data
Imports System.Windows.Forms

Imports Cyrofen.Data
Imports Cyrofen.Common

Imports Microsoft.Office.Interop


Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.Misc


Partial Public Class frmJobAddEdit
    Inherits System.Windows.Forms.Form

#Region "Task Tab"


    ''' <summary>
    ''' Returns gJobID and sets guidTaskID to the saved task's id. If a required field is missing it
    ''' exits early and returns 0, writes nothing, and leaves guidTaskID unchanged. Any conversion
    ''' or database error is rethrown as an ApplicationException with the same message.
    ''' </summary>
    Private Function SaveTask(ByRef guidTaskID As guid) As Long
        Try

            Dim userIsInvoiced As Boolean
            Dim userComment As String

            Dim thisTaskID As New Guid
            Dim strTaskNumber, strTask, strDescription As String
            Dim intOrder As Integer
            Dim guidTaskPriority, guidTaskStatus As Guid
            Dim lngDurationHours, lngDurationMins As Integer
            Dim dblAssignToID As Double
            Dim targetStartDate As Object
            Dim targetCompleteDate As Object
            Dim intPercentageComplete As Integer
            Dim IsFabrication As Boolean
            Dim decFixCost As Nullable(Of Decimal)


            thisTaskID = Nothing

            strTaskNumber = ugcpTaskNumber.Text
            ' This is the task date text. It is only converted with CDate at the insert or update
            ' call, so a bad or empty date fails there, after the required-field checks.
            strTask = ugcpTaskDate.Text
            strDescription = ugcpTaskDescription.Text
            ' New Guid throws on text that is not a GUID, and the catch at the end rethrows that
            ' error as an ApplicationException.
            guidTaskPriority = New Guid(ugcpTaskPriorityID.Text)
            intOrder = CInt(ugcpTaskOrder.Text)
            guidTaskStatus = New Guid(ugcpTaskStatusID.Text)
            intPercentageComplete = CInt(ugcpTaskPercentageComplete1.Text)
            IsFabrication = CBool(ugcpTaskIsFabrication.Text)
            Dim dblTaskDuration As Double

            ' Empty hour or minute cells count as zero, so a task with neither field set is saved
            ' with a zero duration.
            If String.IsNullOrEmpty(Me.ugcpTaskDurationHours.Text) = True Then
                lngDurationHours = 0
            Else
                lngDurationHours = CInt(ugcpTaskDurationHours.Text)
            End If

            If String.IsNullOrEmpty(Me.ugcpTaskDurationMins.Text) = True Then
                lngDurationMins = 0
            Else
                lngDurationMins = CInt(ugcpTaskDurationMins.Text)
            End If
            ' Total duration in minutes, e.g. 2 hours and 15 minutes gives 2*60+15 = 135. The
            ' hours and minutes are also passed on separately.
            dblTaskDuration = ((lngDurationHours * 60) + lngDurationMins)


            ' Assigning Nothing to a Boolean gives False, so an empty cell and "False" are stored
            ' the same way.
            If String.IsNullOrEmpty(ugcpTaskIsInvoiced.Text) = True Then
                userIsInvoiced = Nothing
            Else
                userIsInvoiced = CBool(ugcpTaskIsInvoiced.Text)
            End If


            If String.IsNullOrEmpty(ugcpTaskComment.Text) = True Then
                userComment = ""
            Else
                userComment = ugcpTaskComment.Text
            End If

            ' When the cell is empty decFixCost stays Nothing, so a null fix cost is passed on
            ' rather than zero.
            If String.IsNullOrEmpty(ugcpTaskFixCost.Text) = False Then
                decFixCost = CDec(ugcpTaskFixCost.Text)
            End If


            ' These checks run after all the parsing above, so a bad priority, status or order
            ' value throws before the user sees a required-field message.
            If String.IsNullOrEmpty(strTaskNumber) = True Then
                MessageBox.Show("Task Number is empty, it is a required field...", "Required Field", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            If String.IsNullOrEmpty(strDescription) = True Then
                MessageBox.Show("Task Description is empty, it is a required field...", "Required Field", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Exit Function
            End If

            ' An empty assignee is passed as 0.
            If String.IsNullOrEmpty(ugcpTaskAssignToID.Text) = True Then
                dblAssignToID = 0
            Else
                dblAssignToID = CDbl(ugcpTaskAssignToID.Text)
            End If

            ' A task with progress but no start date gets the current time. For example, 50% with
            ' an empty start cell is saved as started now, while 0% leaves the start as Nothing.
            If String.IsNullOrEmpty(ugcpTaskStartDate.Text) Then
                If intPercentageComplete > 0 Then
                    targetStartDate = Now
                Else
                    targetStartDate = Nothing
                End If
            Else
                targetStartDate = CDate(ugcpTaskStartDate.Text)
            End If

            ' Only exactly 100% stamps a completion time when the cell is empty; 99% with an empty
            ' cell stays Nothing.
            If String.IsNullOrEmpty(ugcpTaskCompleteDate.Text) Then
                If intPercentageComplete = 100 Then
                    targetCompleteDate = Now
                Else
                    targetCompleteDate = Nothing
                End If
            Else
                targetCompleteDate = CDate(ugcpTaskCompleteDate.Text)
            End If


            ' With no id in the template the task is new. Its GUID is made here and written into
            ' the active grid row, and the proxy is refreshed so the template shows the same id.
            If String.IsNullOrEmpty(ugcpiTaskID.Text) Then
                'Insert New
                thisTaskID = Guid.NewGuid
                Me.dgTasks.ActiveRow.Cells("iTaskID").Value = thisTaskID
                Me.ugcpiTaskID.Update()
                Me.m_guidTaskID = thisTaskID

                ' New tasks are inserted with an empty note.
                clsDbiTask.Insert(thisTaskID, strTaskNumber, CDate(strTask), gJobID, strDescription, guidTaskPriority, intOrder, dblTaskDuration, guidTaskStatus, targetStartDate, targetCompleteDate, dblAssignToID, intPercentageComplete, userComment, userIsInvoiced, lngDurationHours, lngDurationMins, IsFabrication, Nothing, "", decFixCost)
            Else
                thisTaskID = New Guid(ugcpiTaskID.Text)
                Me.m_guidTaskID = thisTaskID

                ' A template id with no matching record is inserted under that same id instead of
                ' a new one, so the grid row and the stored task stay matched.
                If clsDbiTask.CheckID(thisTaskID) = True Then
                    'Update
                    ' The note is kept as stored: frmTaskNote writes it on its own.
                    clsDbiTask.Update(thisTaskID, strTaskNumber, CDate(strTask), gJobID, strDescription, guidTaskPriority, intOrder, dblTaskDuration, guidTaskStatus, targetStartDate, targetCompleteDate, dblAssignToID, intPercentageComplete, userComment, userIsInvoiced, lngDurationHours, lngDurationMins, IsFabrication, Nothing, clsDbiTask.GetDataSet(thisTaskID).Tables(0).Rows(0)("TaskNote").ToString, decFixCost)
                Else
                    'Insert
                    clsDbiTask.Insert(thisTaskID, strTaskNumber, CDate(strTask), gJobID, strDescription, guidTaskPriority, intOrder, dblTaskDuration, guidTaskStatus, targetStartDate, targetCompleteDate, dblAssignToID, intPercentageComplete, userComment, userIsInvoiced, lngDurationHours, lngDurationMins, IsFabrication, Nothing, "", decFixCost)
                End If
            End If

            ' The by-reference id must be copied before m_guidTaskID is cleared two lines below.
            guidTaskID = Me.m_guidTaskID

            Me.m_guidCopyTaskID = Nothing
            Me.m_guidTaskID = Nothing

            Return gJobID
        Catch ex As Exception
            Throw New ApplicationException(ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Saves the task, then recomputes the allowable time from the database so the label includes
    ''' the new duration, then closes the template and starts the timer. Exceptions are caught and
    ''' ignored. If SaveTask throws, the steps after it do not run and the template stays open.
    ''' </summary>
    Private Sub btnTemplateOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemplateOk.Click

        Try
            Dim guidTaskID As Guid
            Dim lngJobID As Integer

            ' CInt narrows the Long job id returned by SaveTask.
            lngJobID = CInt(SaveTask(guidTaskID))
            GetTotalJobTime(lngJobID)
            Me.dgEditTask.Close(True)
            Me.m_tmr.Enabled = True

        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' Runs the item selection dialog and reads gItemID afterwards; only a value above zero adds a
    ''' link. The task is saved first so guidTaskID holds its stored id for the link. CheckInTask
    ''' stops the same item from being linked to the task twice.
    ''' </summary>
    Private Sub btnAddItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddItem.Click
        Dim lngItemID As Long
        Dim guidTaskID As Guid
        Dim frmSelect As New frmItemSelect(True, False)
        frmSelect.ShowDialog()

        If gItemID > 0 Then
            lngItemID = gItemID
            SaveTask(guidTaskID)
            If clsDbilnkTaskItems.CheckInTask(guidTaskID, lngItemID) = False Then
                clsDbilnkTaskItems.Insert(guidTaskID, lngItemID, 0, True, Now, 0)
                PopulateTaskItems()

            End If
        End If
    End Sub


    ''' <summary>
    ''' Only after a Yes and with a task id present are the task's item links removed, and then the
    ''' task itself. The template is closed without saving in every case, including No.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim guidTaskID As guid
        guidTaskID = Nothing
        If MessageBox.Show("Are you sure you want to delete current task? This action can not be reverse.", "Deleting Task", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
            If String.IsNullOrEmpty(Me.ugcpiTaskID.Text) = False Then
                guidTaskID = New Guid(ugcpiTaskID.Text)
                clsDbilnkTaskItems.DeleteItemsFromTask(guidTaskID)
                clsDbiTask.Delete(guidTaskID)
            End If
        End If
        Me.dgEditTask.Close(False)
        ' The timer reloads the grid, so a deleted task leaves it.
        Me.m_tmr.Enabled = True
    End Sub


    ''' <summary>
    ''' Each time the template becomes visible, the item and attachment lists are reloaded for the
    ''' task it shows. DoEvents lets the form repaint before the handler returns.
    ''' </summary>
    Private Sub dgEditTask_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgEditTask.VisibleChanged
        If Me.dgEditTask.Visible Then
            Me.PopulateTaskItems()
            Me.PopulateAttachments()
            Application.DoEvents()
        End If
    End Sub


#End Region


#Region "KPI Tab"

    ''' <summary>
    ''' Loads the job's KPIs sorted by JobKPIOrder, rebinds the grid, and attaches dgEditKPI as the
    ''' row edit template again after each bind.
    ''' </summary>
    Private Sub PopulateKPIdg(ByVal lngJobID As Long)
        Dim ds As DataSet
        Dim sortcol As String = "JobKPIOrder"
        Dim params(0) As SqlClient.SqlParameter
        params(0) = New SqlClient.SqlParameter("@JobID", lngJobID)

        ds = clsDbiJobKPI.GetDataSetSort(sortcol, params)

        Me.dgKPI.DataSource = ds
        Me.dgKPI.DataBind()

        Me.dgKPI.DisplayLayout.Bands(0).RowEditTemplate = dgEditKPI

    End Sub


    ''' <summary>
    ''' Sets captions, widths and default values for new KPI rows: the date is Now, the job is
    ''' gJobID and the KPI is active. These values are taken when the layout is set up, not when a
    ''' row is added. If a named column is missing, the swallowed exception skips every setting
    ''' after it.
    ''' </summary>
    Private Sub dgKPI_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgKPI.InitializeLayout
        Me.dgKPI.DisplayLayout.BorderStyle = UIElementBorderStyle.Rounded4

        Me.dgKPI.DisplayLayout.Bands(0).PerformAutoResizeColumns(False, PerformAutoSizeType.None)

        Try

            Me.dgKPI.DisplayLayout.AddNewBox.Prompt = ""
            Me.dgKPI.DisplayLayout.AddNewBox.ButtonStyle = UIElementButtonStyle.Button3D
            Me.dgKPI.DisplayLayout.AddNewBox.Style = AddNewBoxStyle.Compact
            Me.dgKPI.DisplayLayout.Bands(0).AddButtonCaption = "New KPI"
            Me.dgKPI.DisplayLayout.Bands(0).AddButtonToolTipText = "Click to add a new KPI record."

            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIID").Hidden = True
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIDate").Hidden = True
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIDate").DefaultCellValue = Now

            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIOrder").Header.Caption = ""
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIOrder").Width = 20

            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIDescription").Header.Caption = "Description"
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIDescription").Width = 80

            Me.dgKPI.DisplayLayout.Bands(0).Columns("ContactID").Header.Caption = "Contact"
            ' cmbContact supplies the display text for the stored ContactID values.
            Me.dgKPI.DisplayLayout.Bands(0).Columns("ContactID").ValueList = Me.cmbContact
            Me.dgKPI.DisplayLayout.Bands(0).Columns("ContactID").Width = 80

            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobID").Hidden = True
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobID").DefaultCellValue = gJobID

            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIDurationPercentage").Header.Caption = "% Time"
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIDurationPercentage").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIDurationPercentage").Width = 40

            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPICompletePercentage").Header.Caption = "% Complete"
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPICompletePercentage").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPICompletePercentage").Width = 40

            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIStartDate").Header.Caption = "Start Date"
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIStartDate").Width = 50
            ' Both date columns are disabled, so users see these values but cannot edit them in
            ' the grid.
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIStartDate").Format = "dd/MM/yyyy  HH:mm:00"
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIStartDate").CellActivation = Activation.Disabled

            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPILastCheckDate").Header.Caption = "Last Date"
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPILastCheckDate").Width = 50
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPILastCheckDate").Format = "dd/MM/yyyy  HH:mm:00"
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPILastCheckDate").CellActivation = Activation.Disabled

            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIIsActive").Hidden = True
            Me.dgKPI.DisplayLayout.Bands(0).Columns("JobKPIIsActive").DefaultCellValue = True

        Catch ex As Exception

        End Try

    End Sub


    Private Sub btnTemplateCancel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemplateCancel1.Click
        dgEditKPI.Close(False)
    End Sub


    ''' <summary>
    ''' Reads the KPI template, fills in defaults for empty cells, and inserts or updates the
    ''' record, then closes the template. Exceptions are swallowed, so a failed save leaves the
    ''' template open with no message.
    ''' </summary>
    Private Sub btnTemplateOk1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemplateOk1.Click

        Try

            Dim thisJobKPIID As New Guid
            Dim intJobKPIOrder As Integer
            Dim lngJobKPIDurationPer As Double
            Dim lngJobKPICompletePer As Double
            Dim decContactID As Decimal
            Dim dtmJobKPIDate As Date
            Dim strJobKPIDescription As String
            Dim blnJobKPIIsActive As Boolean
            Dim targetStartDate As Object
            Dim targetLastCheckDate As Object
            Dim decJobID As Decimal

            thisJobKPIID = Nothing
            dtmJobKPIDate = CDate(ugcpJobKPIDate.Text)
            strJobKPIDescription = ugcpJobKPIDescription.Text
            ' IsActive has no empty-text fallback; new rows get True from the column default set
            ' in the layout.
            blnJobKPIIsActive = CBool(ugcpJobKPIIsActive.Text)

            If String.IsNullOrEmpty(ugcpJobKPICompletePercentage.Text) = True Then
                lngJobKPICompletePer = 0
            Else
                lngJobKPICompletePer = CDbl(ugcpJobKPICompletePercentage.Text)
            End If

            If String.IsNullOrEmpty(ugcpJobKPIDurationPercentage.Text) = True Then
                lngJobKPIDurationPer = 0
            Else
                lngJobKPIDurationPer = CDbl(ugcpJobKPIDurationPercentage.Text)
            End If

            ' An empty job id cell falls back to the form's gJobID.
            If String.IsNullOrEmpty(ugcpJobID1.Text) = True Then
                decJobID = gJobID
            Else
                decJobID = CDec(ugcpJobID1.Text)
            End If

            If String.IsNullOrEmpty(ugcpContactID.Text) = True Then
                decContactID = 0
            Else
                decContactID = CDec(ugcpContactID.Text)
            End If

            If String.IsNullOrEmpty(ugcpJobKPIStartDate.Text) = True Then
                targetStartDate = Nothing
            Else
                targetStartDate = CDate(ugcpJobKPIStartDate.Text)
            End If

            If String.IsNullOrEmpty(ugcpJobKPILastCheckDate.Text) = True Then
                targetLastCheckDate = Nothing
            Else
                targetLastCheckDate = CDate(ugcpJobKPILastCheckDate.Text)
            End If

            ' A new KPI gets a GUID written into the active row and the next free order number. An
            ' existing KPI keeps the order shown in its template.
            If String.IsNullOrEmpty(ugcpJobKPIID.Text) Then
                'Insert New
                thisJobKPIID = Guid.NewGuid
                Me.dgKPI.ActiveRow.Cells("JobKPIID").Value = thisJobKPIID
                Me.ugcpJobKPIID.Update()

                intJobKPIOrder = GetNextKPIOrder(decJobID)

                clsDbiJobKPI.Insert(thisJobKPIID, dtmJobKPIDate, intJobKPIOrder, strJobKPIDescription, decContactID, decJobID, lngJobKPIDurationPer, lngJobKPICompletePer, targetStartDate, targetLastCheckDate, blnJobKPIIsActive)

            Else
                thisJobKPIID = New Guid(ugcpJobKPIID.Text)
                intJobKPIOrder = CInt(ugcpJobKPIOrder.Text)
                clsDbiJobKPI.Update(thisJobKPIID, dtmJobKPIDate, intJobKPIOrder, strJobKPIDescription, decContactID, decJobID, lngJobKPIDurationPer, lngJobKPICompletePer, targetStartDate, targetLastCheckDate, blnJobKPIIsActive)
            End If

            Dim ds As DataSet = clsDbiJobKPI.GetDataSet
            dgEditKPI.Close(True)

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Returns the highest active JobKPIOrder for the job plus one. For example, active orders 1, 2
    ''' and 5 give 6. With no active KPIs the reader yields no row and the result is 0. Inactive
    ''' KPIs are not counted, so a new order may equal an inactive KPI's order.
    ''' </summary>
    Private Function GetNextKPIOrder(ByVal lngJobID As Long) As Integer

        'add to get next order number for record...
        Dim nextOrder As Integer
        Dim strSQL As String = "SELECT TOP (1) JobKPIOrder FROM iJobKPI WHERE (JobID = @JobID) AND (JobKPIIsActive = @JobKPIIsActive) ORDER BY JobKPIOrder DESC"


        Using cn As New SqlClient.SqlConnection(gConnectionString)

            Dim cmd As New SqlClient.SqlCommand(strSQL, cn)
            Dim dr As SqlClient.SqlDataReader

            cn.Open()

            With cmd
                ' The parameter values are set twice with the same value; only the job id and True
                ' reach the query.
                .Parameters.AddWithValue("@JobID", lngJobID).Value = lngJobID
                .Parameters.AddWithValue("@JobKPIIsActive", True).Value = True
            End With

            dr = cmd.ExecuteReader

            While dr.Read

                ' The query already returns at most one row, and Exit While stops after the first
                ' row in any case.
                nextOrder = CInt(dr(0) + 1)
                Exit While

            End While

            dr.Close()
            cn.Close()

        End Using

        Return nextOrder

    End Function


#End Region


    ''' <summary>
    ''' Treats the job's estimated total as minutes and shows it in hours with two decimals, e.g.
    ''' 135 gives "Allowable Time: 2.25hrs". Both labels get the same text.
    ''' </summary>
    Private Sub GetTotalJobTime(ByVal intJobID As Long)


        Try
            Dim dblTime As Double
            dblTime = clsDbiJob.GetEstimatedTotalTime(intJobID)
            dblTime = dblTime / 60
            lblJobTotalTime.Text = "Allowable Time: " & FormatNumber(dblTime, 2) & "hrs"
            lblTotalHours.Text = "Allowable Time: " & FormatNumber(dblTime, 2) & "hrs"
        Catch ex As Exception
            ' Errors are shown to the user here and not passed to the caller.
            MessageBox.Show("GetTotalJobTime: " & ex.Message, "frmJobAddEdit")
        End Try

    End Sub
End Class
