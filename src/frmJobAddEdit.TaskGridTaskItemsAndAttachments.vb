' Sets up and runs the task grids on the job form: a two-level task grid with each task's items
' under it, a grid of the items of the task open in the edit template, and a grid of the files
' attached to that task. Layout handlers set captions, widths, formats, defaults and which columns
' can be edited. Row handlers colour rows from the task's flags, from the task being copied, and
' from the buffered attachments. Item quantity edits, item removals and attachment removals are
' written to the database as soon as they happen. The item and attachment grids read the open
' task's ID from ugcpiTaskID as text.
#Region " Imports "

Imports Cyrofen.BusinessFramework
Imports System.Data.SqlClient

#End Region

Partial Public Class frmJobAddEdit
    Inherits System.Windows.Forms.Form

#Region "Class level"

#End Region

#Region "Grid Groups"
#Region "dgTasks"
    Private Sub dgTasks_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgTasks.InitializeLayout

        dgTasks.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded1Etched
        ' Passing False to PerformAutoResizeColumns with PerformAutoSizeType.None sizes columns
        ' from their headers only, not from the row contents, so the fixed widths set below hold.
        dgTasks.DisplayLayout.Bands(0).PerformAutoResizeColumns(False, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.None)

        ' Each column name below must exist in the bound data, because a missing name throws. The
        ' outer empty Catch then skips every setting after that point.
        Try
            ' Prompt is set through SpecialBoxBase; the compact, borderless box then shows only
            ' the band's "New Task" button.
            CType(dgTasks.DisplayLayout.AddNewBox, Infragistics.Win.UltraWinGrid.SpecialBoxBase).Prompt = ""
            dgTasks.DisplayLayout.AddNewBox.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Borderless
            dgTasks.DisplayLayout.AddNewBox.Style = Infragistics.Win.UltraWinGrid.AddNewBoxStyle.Compact
            dgTasks.DisplayLayout.Bands(0).AddButtonCaption = "New Task"
            dgTasks.DisplayLayout.Bands(0).AddButtonToolTipText = "Click to add a new Task record."

            ' Bands(1) exists only when the bound data has a child relation, so this inner Try
            ' lets the band 0 setup go on without one.
            Try
                dgTasks.DisplayLayout.Bands(1).AddButtonCaption = ""
                ' Items cannot be added from the task grid; they are only listed under each task.
                dgTasks.DisplayLayout.Bands(1).Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
            Catch ex As Exception

            End Try


            With dgTasks.DisplayLayout.Bands(0)

                .Columns("iTaskID").Hidden = True

                .Columns("TaskNumber").Hidden = True
                .Columns("TaskNumber").Header.Caption = "Task No"
                .Columns("TaskNumber").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                .Columns("TaskNumber").Width = 150
                ' This runs once when the layout is set up, so every row added afterwards gets the
                ' same number until the layout is set up again.
                .Columns("TaskNumber").DefaultCellValue = clsDbiTask.GetNextTaskNumber(ApplicationVariables.gJobID)

                .Columns("TaskDate").Hidden = True
                ' Now() is also taken once, at layout time, not when each row is added.
                .Columns("TaskDate").DefaultCellValue = Now()
                .Columns("TaskDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

                .Columns("JobID").Hidden = True
                .Columns("JobID").DefaultCellValue = ApplicationVariables.gJobID

                .Columns("TaskDescription").Header.Caption = "Description"
                .Columns("TaskDescription").Width = 300
                .Columns("TaskDescription").CellMultiLine = Infragistics.Win.DefaultableBoolean.True

                .Columns("TaskPriorityID").Header.Caption = "Priority"
                ' The column stores an ID; cmbPriority as its ValueList shows the matching text
                ' and limits the choices to its entries.
                .Columns("TaskPriorityID").ValueList = Me.cmbPriority
                .Columns("TaskPriorityID").DefaultCellValue = clsDbiTaskPriority.GetID(clsDbiTaskPriority.Priority.Medium)
                .Columns("TaskPriorityID").Width = 80

                .Columns("TaskOrder").Header.Caption = "Order"
                .Columns("TaskOrder").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                .Columns("TaskOrder").Width = 50
                .Columns("TaskOrder").DefaultCellValue = 1

                ' The stored TaskDuration is hidden; the user sees and enters hours and minutes in
                ' separate columns.
                .Columns("TaskDuration").Hidden = True
                .Columns("TaskDurationHours").Header.Caption = "Hours"
                .Columns("TaskDurationHours").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                .Columns("TaskDurationHours").Width = 100
                ' "#.##" keeps at most two decimals and no trailing zeros, so 1.5 shows as "1.5"
                ' and 2 as "2".
                .Columns("TaskDurationHours").Format = "#.##"
                .Columns("TaskDurationHours").DefaultCellValue = 0

                .Columns("TaskDurationMins").Header.Caption = "Minutes"
                .Columns("TaskDurationMins").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                .Columns("TaskDurationMins").Width = 100
                .Columns("TaskDurationMins").Format = "#.##"
                .Columns("TaskDurationMins").DefaultCellValue = 0

                .Columns("TaskFixCost").Header.Caption = "Fix Cost($)"
                .Columns("TaskFixCost").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                .Columns("TaskFixCost").Width = 100
                .Columns("TaskFixCost").Format = "#.##"
                .Columns("TaskFixCost").DefaultCellValue = 0

                .Columns("TaskStatusID").Header.Caption = "Status"
                .Columns("TaskStatusID").ValueList = Me.cmbStatus
                .Columns("TaskStatusID").DefaultCellValue = clsDbiTaskStatus.GetID(clsDbiTaskStatus.Status.Active)
                .Columns("TaskStatusID").Width = 80

                .Columns("TaskStartDate").Header.Caption = "Start"
                ' ActivateOnly lets the user select and copy the start and complete dates but not
                ' type into them.
                .Columns("TaskStartDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                .Columns("TaskStartDate").Width = 80
                .Columns("TaskStartDate").Format = "dd/MM/yyyy"

                .Columns("TaskCompleteDate").Header.Caption = "Complete"
                .Columns("TaskCompleteDate").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                .Columns("TaskCompleteDate").Width = 80
                .Columns("TaskCompleteDate").Format = "dd/MM/yyyy"

                .Columns("TaskAssignToID").Header.Caption = "Assign To"
                .Columns("TaskAssignToID").ValueList = Me.cmbEmployee
                .Columns("TaskAssignToID").Width = 120

                .Columns("TaskIsInvoiced").Header.Caption = "Is Inv"
                .Columns("TaskIsInvoiced").Width = 50
                .Columns("TaskIsInvoiced").DefaultCellValue = False

                .Columns("TaskPercentageComplete").Header.Caption = "% Complete"
                .Columns("TaskPercentageComplete").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
                .Columns("TaskPercentageComplete").Width = 80
                .Columns("TaskPercentageComplete").DefaultCellValue = 0


                .Columns("TaskIsFabrication").Header.Caption = "Is Fab"
                .Columns("TaskIsFabrication").Width = 50
                .Columns("TaskIsFabrication").DefaultCellValue = False

                .Columns("TaskComment").Header.Caption = "Comment"
                .Columns("TaskComment").Width = 250

                .Columns("TaskComment").CellMultiLine = Infragistics.Win.DefaultableBoolean.True
            End With

            ' In the task grid the item rows are display only; quantities are edited in
            ' dgTaskItems instead.
            With dgTasks.DisplayLayout.Bands(1)

                .Columns("ilnkTaskItemsID").Hidden = True
                .Columns("TaskID").Hidden = True
                .Columns("ItemID").Hidden = True

                .Columns("ItemNo").Header.Caption = "Item No"
                .Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                .Columns("ItemNo").Width = 150

                .Columns("ItemDescription").Header.Caption = "Description"
                .Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

                .Columns("lnkTaskItemsQuantity").Header.Caption = "Quantity"
                .Columns("lnkTaskItemsQuantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                .Columns("lnkTaskItemsQuantity").Width = 80
                .Columns("lnkTaskItemsQuantity").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            End With

        Catch ex As Exception
        End Try
    End Sub
    Private Sub dgTasks_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles dgTasks.InitializeRow

        Try
            Select Case e.Row.Band.Index
                Case 0

                    ' Fabrication tasks show blue text.
                    If e.Row.Cells("TaskIsFabrication").Value = True Then
                        e.Row.Appearance.ForeColor = Color.Blue
                    End If

                    ' The check for the task being copied comes second, so that task shows red
                    ' even when it is also a fabrication task. Both IDs are compared as strings.
                    If e.Row.Cells("iTaskID").Value.ToString = m_guidCopyTaskID.ToString Then
                        e.Row.Appearance.ForeColor = Color.Red
                    End If


                    ' The filter picks out this task's rows in the attachment buffer. It stays on
                    ' the shared DefaultView after this handler, so other readers of that view see
                    ' only the rows of the last task set up here.
                    m_dsAttahmentBuffer.Tables(0).DefaultView.RowFilter = "iTaskID = '" & e.Row.Cells("iTaskID").Value.ToString & " '"
                    ' ToTable copies only the rows that pass the filter, so Rows.Count below
                    ' counts this task's buffered attachments.
                    Dim dtDataTmp As DataTable = m_dsAttahmentBuffer.Tables(0).DefaultView.ToTable

                    If dtDataTmp.Rows.Count > 0 Then
                        ' A blue row selector marks a task that has buffered attachments, separate
                        ' from the text colour set above.
                        e.Row.RowSelectorAppearance.BackColor = Color.Blue
                        e.Row.RowSelectorAppearance.BackColor2 = Color.Blue
                    End If

                Case 1

            End Select
        Catch ex As Exception

        End Try


    End Sub

#End Region

#Region "dgTaskItems"
    ''' <summary>
    ''' Shows the items of the task in the edit template; a task not saved yet has none.
    ''' </summary>
    Private Sub PopulateTaskItems()
        ' An empty ugcpiTaskID means the task has no ID yet. Text that is not a GUID makes New
        ' Guid throw.
        If String.IsNullOrEmpty(ugcpiTaskID.Text) Then
            dgTaskItems.DataSource = Nothing
        Else
            dgTaskItems.DataSource = clsDbilnkTaskItems.GetTaskItemDataset(gJobID, New Guid(ugcpiTaskID.Text), True)
        End If
    End Sub

    ''' <summary>
    ''' Runs after an edit to a row is committed in the grid; the quantity column is the only
    ''' editable one (see the layout below).
    ''' </summary>
    Private Sub dgTaskItems_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles dgTaskItems.AfterRowUpdate

        Dim guidLnkTaskItemsID As Guid = e.Row.Cells("ilnkTaskItemsID").Value
        Dim intNewQty As Integer = e.Row.Cells("lnkTaskItemsQuantity").Value
        Dim lngItemID As Long = e.Row.Cells("ItemID").Value

        ' The stock check only warns: the quantity is saved whatever the user does. For example,
        ' with a stock of 3 and a new quantity of 5, the message shows and 5 is still stored.
        If clsDbiInventory.GetCurrentStockLevel(lngItemID) < intNewQty Then
            MessageBox.Show("Warning Low Stock")
        End If

        clsDbilnkTaskItems.Update(guidLnkTaskItemsID, New SqlParameter("@lnkTaskItemsQuantity", intNewQty))


    End Sub
    Private Sub dgTaskItems_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles dgTaskItems.BeforeRowsDeleted

        ' The grid's own prompt is turned off because each selected row gets its own question
        ' below.
        e.DisplayPromptMsg = False

        Dim dgSelRow As Infragistics.Win.UltraWinGrid.UltraGridRow

        ' Each Yes deletes that link from the database at once, while any No cancels the grid's
        ' removal of all the selected rows. The loop still asks about the rest. With three rows
        ' answered Yes, No, Yes, the first and third are deleted in the database but all three
        ' stay in the grid.
        For Each dgSelRow In dgTaskItems.Selected.Rows
            Dim guidLnkTaskItemsID As Guid = dgSelRow.Cells("ilnkTaskItemsID").Value
            Dim strItemDescription As String = dgSelRow.Cells("ItemDescription").Value
            Select Case MessageBox.Show("You are about to delete '" & strItemDescription & "' from list. Do you want to proceed?", "Removing item from Task", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case Windows.Forms.DialogResult.Yes
                    clsDbilnkTaskItems.Delete(guidLnkTaskItemsID)
                Case Windows.Forms.DialogResult.No
                    e.Cancel = True
            End Select
        Next
    End Sub

    Private Sub dgTaskItems_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgTaskItems.InitializeLayout


        dgTasks.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded1Etched
        dgTasks.DisplayLayout.Bands(0).PerformAutoResizeColumns(False, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.None)

        With dgTaskItems.DisplayLayout.Bands(0)

            .Columns("ilnkTaskItemsID").Hidden = True
            .Columns("TaskID").Hidden = True
            .Columns("ItemID").Hidden = True

            .Columns("ItemNo").Header.Caption = "Item No"
            .Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
            .Columns("ItemNo").Width = 150

            .Columns("ItemDescription").Header.Caption = "Description"
            .Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly

            .Columns("lnkTaskItemsQuantity").Header.Caption = "Quantity"
            ' Quantity is the only column the user can edit here; a committed change goes to
            ' dgTaskItems_AfterRowUpdate, which saves it.
            .Columns("lnkTaskItemsQuantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            .Columns("lnkTaskItemsQuantity").Width = 80
            .Columns("lnkTaskItemsQuantity").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right

        End With

    End Sub

#End Region

#Region "dgAttachments"
    ''' <summary>
    ''' Shows the files attached to the task in the edit template; a task not saved yet has none.
    ''' </summary>
    Private Sub PopulateAttachments()
        If String.IsNullOrEmpty(ugcpiTaskID.Text) Then
            dgAttachments.DataSource = Nothing
        Else
            dgAttachments.DataSource = clsDbiAttachment.GetDataSet(New SqlParameter("@iTaskID", New Guid(ugcpiTaskID.Text)))
        End If
    End Sub

    Private Sub dgAttachments_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dgAttachments.InitializeLayout
        With dgAttachments.DisplayLayout.Bands(0)
            .Columns("AttachmentID").Hidden = True
            .Columns("iTaskID").Hidden = True
            .Columns("FileLocation").Header.Caption = "File"
            ' The path can be selected and copied but not edited; it is changed only by removing
            ' the attachment and adding the file again.
            .Columns("FileLocation").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        End With
    End Sub

    ''' <summary>
    ''' A file no longer where it was attached shows red.
    ''' </summary>
    Private Sub dgAttachments_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles dgAttachments.InitializeRow
        ' A null path becomes an empty string through ToString, and File.Exists returns False for
        ' it, so such a row also shows red.
        If System.IO.File.Exists(e.Row.Cells("FileLocation").Value.ToString) = False Then
            e.Row.Appearance.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' Opens the attached file with the program the system has for it.
    ''' </summary>
    Private Sub dgAttachments_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dgAttachments.DoubleClickRow
        Try
            ' If the path is missing or has no program for it, the exception's message is shown in
            ' a dialog instead of ending the handler.
            Process.Start(e.Row.Cells("FileLocation").Value.ToString)
        Catch ex As Exception
            MessageBox.Show("Cannot open '" & e.Row.Cells("FileLocation").Value.ToString & "': " & ex.Message, "Attachment")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the task first, so the files are attached to its ID.
    ''' </summary>
    Private Sub btnAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFile.Click
        Dim guidTaskID As Guid
        ' guidTaskID starts as Guid.Empty (Nothing for a Guid). The dialog opens only when it
        ' holds a different value after SaveTask.
        SaveTask(guidTaskID)
        If guidTaskID <> Nothing Then
            Dim dlg As New frmSelectAttachmentFile(guidTaskID)
            dlg.ShowDialog()
            ' The list is reloaded after the dialog closes so it shows whatever the dialog
            ' attached to the task.
            PopulateAttachments()
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected attachment record from the task; the stored copy of the file stays.
    ''' </summary>
    Private Sub btnRemoveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFile.Click
        ' Nothing is removed unless a row is active, so the ID read below always has a row to come
        ' from.
        If dgAttachments.ActiveRow Is Nothing Then Exit Sub
        m_guidAttachID = CType(dgAttachments.ActiveRow.Cells("AttachmentID").Value, Guid)
        Select Case MessageBox.Show("You are about to remove '" & dgAttachments.ActiveRow.Cells("FileLocation").Value.ToString & "' from the task. Do you want to proceed?", "Removing file from Task", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            Case DialogResult.Yes
                ' The delete runs on its own connection, which the Using block closes even if the
                ' command throws. The ID is passed as a parameter, not written into the SQL text.
                Using cn As New SqlConnection(gConnectionString)
                    Dim cmd As New SqlCommand("DELETE FROM iAttachment WHERE (AttachmentID = @AttachmentID)", cn)
                    cmd.Parameters.AddWithValue("@AttachmentID", m_guidAttachID)
                    cn.Open()
                    cmd.ExecuteNonQuery()
                End Using
                ' The grid is reloaded from the database so the removed row disappears.
                PopulateAttachments()
        End Select
    End Sub

#End Region

#Region "dgEditTask"

    Private Sub btnTemplateCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTemplateCancel.Click
        ' With the copy ID cleared, dgTasks_InitializeRow no longer paints a row red for it the
        ' next time rows are set up.
        m_guidCopyTaskID = Nothing
        m_guidTaskID = Nothing
        dgEditTask.Close(False)
        ' The template is closed before m_tmr is enabled again.
        m_tmr.Enabled = True
    End Sub

#End Region

#End Region

End Class
