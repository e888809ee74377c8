' Sets up the job add/edit form: the constructor overrides label captions with text stored in the
' database for this form, and the Load handler sizes a custom vertical scrollbar that slides an
' inner panel inside an outer one. KeyUp maps Ctrl shortcuts according to the active tab, and the
' Populate routines bind lookup combos and grids, each paired with an InitializeLayout handler
' that hides key columns and sets captions and widths. PopulateItemGrid and PopulatedgTasks query
' by the shared gJobID, so it should hold the current job before they run. PopulatedgTasks also
' refreshes m_dsAttahmentBuffer, which the task grid's row handler reads.
#Region " Imports "
Imports CyrofenInventoryBusinessFramework
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid
Imports System.Math
Imports Infragistics.Win.UltraWinScrollBar
Imports Infragistics.Win
#End Region

#Region " frmJobAE "
Partial Public Class frmJobAddEdit
    Inherits System.Windows.Forms.Form

    Private WithEvents m_tmr As New System.Windows.Forms.Timer()

    ''' <summary>
    ''' InitializeComponent runs first because the caption loop below writes to lblOrderNumber and
    ''' lblQuotePrice, which exist only after the designer code has created them.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        Dim dsLabel As DataSet
        Dim lngRow As Integer

        ' create parm
        Dim prmLabel(0) As SqlParameter
        ' The form's Name is the lookup key, so each form gets its own set of caption rows from
        ' the label table.
        prmLabel(0) = New SqlParameter("@LabelNameForm", Me.Name)

        ' get the label captions for this form
        dsLabel = clsDbiLabelName.GetDataSetLike(prmLabel)

        ' set the label captions
        For lngRow = 0 To dsLabel.Tables(0).Rows.Count - 1
            ' Only rows whose LabelNameText matches one of the two label names change anything;
            ' other rows are ignored, and with no rows the designer captions stay as they are.
            Select Case dsLabel.Tables(0).Rows(lngRow).Item("LabelNameText")
                Case "lblOrderNumber"
                    lblOrderNumber.Text = CStr(dsLabel.Tables(0).Rows(lngRow).Item("LabelNameValue"))
                Case "lblQuotePrice"
                    lblQuotePrice.Text = CStr(dsLabel.Tables(0).Rows(lngRow).Item("LabelNameValue"))
            End Select
        Next lngRow

    End Sub

#Region "Vertical and Horizontal Scrolling Capabilities"

    ' <summary>
    ' Whenever the form loads..
    ' </summary>
    ' <param name="sender"></param>
    ' <param name="e"></param>
    ' <remarks></remarks>
    Private Sub Adding_Vertical_and_Horizontal_Scrollbars_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' An exception during scrollbar setup is swallowed, so the form still opens, just without
        ' the scroll range being set.
        Try

            Call InitializeVerticalScrollBar()

        Catch ex As Exception

        End Try

    End Sub

    ' <summary>
    ' InitializeVerticalScrollBar
    ' </summary>
    ' <remarks></remarks>
    Private Sub InitializeVerticalScrollBar()

        ' Worked example: with pnlInner 1200 high and pnlOuter 400 high, the maximum is 800 and
        ' the small change is 8. With a maximum of 50, CInt(0.5) rounds to 0 and Max lifts it to
        ' 1. If the inner panel is shorter than the outer one, the maximum comes out negative.
        Try

            ' The minimum stays 0 so that a scroll value of 0 lines up with pnlInner.Top = 0, the
            ' unscrolled position set in the Scroll handler.
            Dim inMinimum As Integer
            Dim inMaximum As Integer
            Dim inSmallChange As Integer
            Dim inLargeChange As Integer

            ' <summary>
            ' setting the smallest possible value for the minimum
            ' </summary>
            ' <remarks></remarks>
            inMinimum = 0

            ' <summary>
            ' the difference of the inner panel height and the 
            ' outer panel height equals the maximum possible
            ' scroll value
            ' </summary>
            ' <remarks></remarks>
            inMaximum = pnlInner.Height - pnlOuter.Height

            ' <summary>
            ' The small change should be the 1% of the maximum
            ' value, so we can divide the maximum by 100
            ' </summary>
            ' <remarks></remarks>
            inSmallChange = Max(CInt(inMaximum / 100), 1)

            ' <summary>
            ' The large change can vary and depends on the 
            ' design plan, but imagine it using the Larger area 
            ' of the inner panel height 
            ' </summary>
            ' <remarks></remarks>
            inLargeChange = pnlInner.Height

            ' <summary>
            ' Initializing Vertical Scrollbar
            ' </summary>
            ' <remarks></remarks>
            sbVertical.Initialize(inMinimum, inMaximum, inSmallChange, inLargeChange)

        Catch ex As Exception

        End Try

    End Sub

    ' <summary>
    ' The value of the vertical scroll is changed, so we need
    ' to change the inner panel's top according to that value.    
    ' </summary>
    ' <param name="sender"></param>
    ' <param name="e"></param>
    ' <remarks></remarks>
    Private Sub usbVertical_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles sbVertical.Scroll

        ' A failed cast or assignment is silently ignored, leaving the panel where it was.
        Try

            ' The sender is cast rather than reading sbVertical directly, so the cast throws if
            ' this handler is ever wired to a control that is not an UltraScrollBar.
            Dim myScrollBar As UltraScrollBar = CType(sender, UltraScrollBar)
            ' Negating the value slides the inner panel up by that many pixels. In the example
            ' above, a value of 0 gives Top 0, and the maximum of 800 gives Top -800, which brings
            ' the bottom of the 1200-high inner panel level with the bottom of the 400-high outer
            ' panel.
            pnlInner.Top = -myScrollBar.Value

        Catch ex As Exception

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Shortcuts depend on Recertification.ActiveTab.Key, so the same key combination can mean
    ''' different things on different tabs (Ctrl+P prints on Information but opens the pick list on
    ''' Tasks). Tabs with any other key get no shortcuts.
    ''' </summary>
    Private Sub frmJobsView_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case Recertification.ActiveTab.Key
            Case "Information"
                ' "=" binds tighter than And, so each test reads as e.Control And (e.KeyCode =
                ' key), a non-short-circuit And of two Booleans.
                If e.Control And e.KeyCode = Keys.S Then
                    Save()
                ElseIf e.Control And e.KeyCode = Keys.X Then
                    Close()
                ElseIf e.Control And e.KeyCode = Keys.P Then
                    PrintLabel()
                End If
            Case "Tasks"
                Dim frmJobPick As frmJobPickList
                If e.Control And e.KeyCode = Keys.C Then
                    ' The task ID comes from the first cell of the active row, so a task row must
                    ' be active when Ctrl+C is pressed. The ID is kept in the global
                    ' g_guidJobTaskID before copying.
                    g_guidJobTaskID = dgTasks.ActiveRow.Cells(0).Value
                    ' The copy is made under the current gJobID. Its returned ID is stored in
                    ' m_guidCopyTaskID, and the grid is then reloaded so the new task shows.
                    m_guidCopyTaskID = clsDbiTask.Copy(g_guidJobTaskID, gJobID)
                    PopulatedgTasks()
                ElseIf e.Control And e.KeyCode = Keys.X Then
                    Close()
                ElseIf e.Control And e.KeyCode = Keys.P Then
                    ' The pick list is shown modally, so PopulateItemGrid runs only after it
                    ' closes and picks up any item changes made in the dialog.
                    frmJobPick = New frmJobPickList(False)
                    frmJobPick.ShowDialog()
                    PopulateItemGrid()
                End If
            Case "Items"
                Dim frmJobReturnList As frmJobReturnList
                If e.Control And e.KeyCode = Keys.X Then
                    Close()
                ElseIf e.Control And e.KeyCode = Keys.R Then
                    ' As with the pick list, the item grid is refreshed only after the modal
                    ' return dialog closes.
                    frmJobReturnList = New frmJobReturnList
                    frmJobReturnList.ShowDialog()
                    PopulateItemGrid()
                End If
            ' The KPI tab supports only the close shortcut.
            Case "KPI"
                If e.Control And e.KeyCode = Keys.X Then
                    Close()
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Stores the user's privilege ID in the global g_lngPrivilegeID, then fetches the active menu
    ''' rows for this form and privilege and applies their enable and visible flags to
    ''' UltraExplorerBar1 groups and items. An exception on any row, such as a group or item key
    ''' that is not in the bar, ends the loop silently and leaves later rows unapplied.
    ''' </summary>
    Private Sub MenuPrivilege()
        Dim dsFormMenu As DataSet
        Dim strChildMenu As String
        Dim strParentMenu As String
        Dim lngRow As Integer

        Try
            ' get the user's privilege ID
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)

            ' create parm
            Dim prmPrivilege(2) As SqlParameter
            prmPrivilege(0) = New SqlParameter("@FormMenuName", Me.Name)
            prmPrivilege(1) = New SqlParameter("@PrivilegeID", g_lngPrivilegeID)
            prmPrivilege(2) = New SqlParameter("@FormMenuIsActive", True)

            ' get the data
            dsFormMenu = clsDbxFormMenu.GetDataSet(prmPrivilege)

            ' load the data
            For lngRow = 0 To dsFormMenu.Tables(0).Rows.Count - 1
                ' Get form menu data
                strParentMenu = CStr(dsFormMenu.Tables(0).Rows(lngRow).Item("FormMenuParent"))
                ' An empty FormMenuChild means the row configures only the parent group.
                strChildMenu = CStr(dsFormMenu.Tables(0).Rows(lngRow).Item("FormMenuChild"))

                ' set properties
                UltraExplorerBar1.Groups(strParentMenu).Enabled = CBool(dsFormMenu.Tables(0).Rows(lngRow).Item("FormMenuParentEnable"))
                UltraExplorerBar1.Groups(strParentMenu).Visible = CBool(dsFormMenu.Tables(0).Rows(lngRow).Item("FormMenuParentVisible"))

                ' check for child
                If strChildMenu <> "" Then

                    ' Child items only ever get Visible set, never Enabled, and all three branches
                    ' write Visible. The net effect is that an item is shown only when both flags
                    ' are True: Enable False with Visible True hides it, and Enable True with
                    ' Visible False also hides it.
                    If dsFormMenu.Tables(0).Rows(lngRow).Item("FormMenuChildEnable") = False Then
                        UltraExplorerBar1.Groups(strParentMenu).Items(strChildMenu).Visible = CBool(dsFormMenu.Tables(0).Rows(lngRow).Item("FormMenuChildEnable"))
                    ElseIf dsFormMenu.Tables(0).Rows(lngRow).Item("FormMenuChildVisible") = False Then
                        UltraExplorerBar1.Groups(strParentMenu).Items(strChildMenu).Visible = CBool(dsFormMenu.Tables(0).Rows(lngRow).Item("FormMenuChildVisible"))

                    Else
                        UltraExplorerBar1.Groups(strParentMenu).Items(strChildMenu).Visible = CBool(dsFormMenu.Tables(0).Rows(lngRow).Item("FormMenuChildVisible"))
                    End If
                End If

            Next lngRow


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each Populate routine has its own Try, so a failure in one shows its message box and the
    ''' following routines still run. The catch here sees only errors that escape them.
    ''' </summary>
    Sub PopulateCombo()
        Try
            ' Binds the employee contact list to three combos: cmbManager, cmbEmployee and
            ' cmbContact.
            Call PopulatecmbManager()
            Call PopulatecmbStatus()
            Call PopulatecmbPriority()

            Call Populate_cmbContact()

        Catch ex As Exception
            ' return combo and exit
            MessageBox.Show("PopulateCombo :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' One DataTable instance is bound to all three contact-type combos, which then set default
    ''' selections.
    ''' </summary>
    Private Sub Populate_cmbContact()
        Dim ds As DataSet
        Try
            ds = clsDbiJobContactType.GetDataSet
            cmbContact1.DataSource = ds.Tables(0)
            cmbContact1.ValueMember = "JobContactTypeID"
            cmbContact1.DisplayMember = "JobContactTypeDescription"
            cmbContact1.DataBind()

            cmbContact2.DataSource = ds.Tables(0)
            cmbContact2.ValueMember = "JobContactTypeID"
            cmbContact2.DisplayMember = "JobContactTypeDescription"
            cmbContact2.DataBind()

            cmbContact3.DataSource = ds.Tables(0)
            cmbContact3.ValueMember = "JobContactTypeID"
            cmbContact3.DisplayMember = "JobContactTypeDescription"
            cmbContact3.DataBind()


            ' Defaults are assigned after DataBind so each Value is matched against the
            ' JobContactTypeID values now in the list. Each combo starts on a different contact
            ' type, looked up by its description.
            cmbContact1.Value = clsDbiJobContactType.GetID("Builder")
            cmbContact2.Value = clsDbiJobContactType.GetID("Foreman")
            cmbContact3.Value = clsDbiJobContactType.GetID("Architect")

        Catch ex As Exception
            ' return combo and exit
            MessageBox.Show("PopulateCombo :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fires when the combo is bound, and hides the ID and IsActive columns so the description is
    ''' the only visible column in the dropdown.
    ''' </summary>
    Private Sub cmbContact1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContact1.InitializeLayout

        Me.cmbContact1.DisplayLayout.Bands(0).Columns("JobContactTypeID").Hidden = True

        Me.cmbContact1.DisplayLayout.Bands(0).Columns("JobContactTypeDescription").Header.Caption = "Description"
        Me.cmbContact1.DisplayLayout.Bands(0).Columns("JobContactTypeDescription").Width = 150

        Me.cmbContact1.DisplayLayout.Bands(0).Columns("JobContactTypeIsActive").Hidden = True
    End Sub

    ''' <summary>
    ''' Same layout as cmbContact1; the three contact combos share one column set.
    ''' </summary>
    Private Sub cmbContact2_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContact2.InitializeLayout

        Me.cmbContact2.DisplayLayout.Bands(0).Columns("JobContactTypeID").Hidden = True

        Me.cmbContact2.DisplayLayout.Bands(0).Columns("JobContactTypeDescription").Header.Caption = "Description"
        Me.cmbContact2.DisplayLayout.Bands(0).Columns("JobContactTypeDescription").Width = 150

        Me.cmbContact2.DisplayLayout.Bands(0).Columns("JobContactTypeIsActive").Hidden = True
    End Sub

    ''' <summary>
    ''' Same layout as cmbContact1 and cmbContact2.
    ''' </summary>
    Private Sub cmbContact3_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContact3.InitializeLayout

        Me.cmbContact3.DisplayLayout.Bands(0).Columns("JobContactTypeID").Hidden = True

        Me.cmbContact3.DisplayLayout.Bands(0).Columns("JobContactTypeDescription").Header.Caption = "Description"
        Me.cmbContact3.DisplayLayout.Bands(0).Columns("JobContactTypeDescription").Width = 150

        Me.cmbContact3.DisplayLayout.Bands(0).Columns("JobContactTypeIsActive").Hidden = True
    End Sub

    Private Sub PopulatecmbManager()
        Dim ds As DataSet
        Try
            ' The True argument and the "Employee" type are passed straight to the data layer. All
            ' three combos below use ContactID as the value and show the last name once closed.
            ds = clsDbContacts.ContactByCompanyTypeGetDataset("Employee", True)

            cmbManager.DataSource = ds.Tables(0)
            cmbManager.ValueMember = "ContactID"
            cmbManager.DisplayMember = "ContactLastName"
            cmbManager.DataBind()

            cmbEmployee.DataSource = ds.Tables(0)
            cmbEmployee.ValueMember = "ContactID"
            cmbEmployee.DisplayMember = "ContactLastName"
            cmbEmployee.DataBind()

            cmbContact.DataSource = ds.Tables(0)
            cmbContact.ValueMember = "ContactID"
            cmbContact.DisplayMember = "ContactLastName"
            cmbContact.DataBind()
        Catch ex As Exception
            ' return combo and exit
            MessageBox.Show("PopulateCombo :" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Of the listed columns only first and last name stay visible, at 150 each; any column not
    ''' named here keeps its default visibility.
    ''' </summary>
    Private Sub cmbManager_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbManager.InitializeLayout

        ' ContactID
        Me.cmbManager.DisplayLayout.Bands(0).Columns("ContactID").Hidden = True

        ' ContactCode
        Me.cmbManager.DisplayLayout.Bands(0).Columns("ContactCode").Hidden = True

        ' ContactPosition
        Me.cmbManager.DisplayLayout.Bands(0).Columns("ContactPosition").Hidden = True

        Me.cmbManager.DisplayLayout.Bands(0).Columns("ContactFirstName").Header.Caption = "First Name"
        Me.cmbManager.DisplayLayout.Bands(0).Columns("ContactFirstName").Width = 150

        Me.cmbManager.DisplayLayout.Bands(0).Columns("ContactLastName").Header.Caption = "Last Name"
        Me.cmbManager.DisplayLayout.Bands(0).Columns("ContactLastName").Width = 150

        ' CompanyName
        Me.cmbManager.DisplayLayout.Bands(0).Columns("CompanyName").Hidden = True
    End Sub


    ''' <summary>
    ''' Identical layout to cmbManager, since both are bound to the same employee table.
    ''' </summary>
    Private Sub cmbEmployee_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbEmployee.InitializeLayout

        ' ContactID
        Me.cmbEmployee.DisplayLayout.Bands(0).Columns("ContactID").Hidden = True

        ' ContactCode
        Me.cmbEmployee.DisplayLayout.Bands(0).Columns("ContactCode").Hidden = True

        ' ContactPosition
        Me.cmbEmployee.DisplayLayout.Bands(0).Columns("ContactPosition").Hidden = True

        Me.cmbEmployee.DisplayLayout.Bands(0).Columns("ContactFirstName").Header.Caption = "First Name"
        Me.cmbEmployee.DisplayLayout.Bands(0).Columns("ContactFirstName").Width = 150

        Me.cmbEmployee.DisplayLayout.Bands(0).Columns("ContactLastName").Header.Caption = "Last Name"
        Me.cmbEmployee.DisplayLayout.Bands(0).Columns("ContactLastName").Width = 150

        ' CompanyName
        Me.cmbEmployee.DisplayLayout.Bands(0).Columns("CompanyName").Hidden = True
    End Sub

    ''' <summary>
    ''' Identical layout to cmbManager and cmbEmployee.
    ''' </summary>
    Private Sub cmbContact_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbContact.InitializeLayout

        ' ContactID
        Me.cmbContact.DisplayLayout.Bands(0).Columns("ContactID").Hidden = True

        ' ContactCode
        Me.cmbContact.DisplayLayout.Bands(0).Columns("ContactCode").Hidden = True

        ' ContactPosition
        Me.cmbContact.DisplayLayout.Bands(0).Columns("ContactPosition").Hidden = True

        Me.cmbContact.DisplayLayout.Bands(0).Columns("ContactFirstName").Header.Caption = "First Name"
        Me.cmbContact.DisplayLayout.Bands(0).Columns("ContactFirstName").Width = 150

        Me.cmbContact.DisplayLayout.Bands(0).Columns("ContactLastName").Header.Caption = "Last Name"
        Me.cmbContact.DisplayLayout.Bands(0).Columns("ContactLastName").Width = 150

        ' CompanyName
        Me.cmbContact.DisplayLayout.Bands(0).Columns("CompanyName").Hidden = True
    End Sub

    Private Sub PopulatecmbStatus()
        Dim ds As DataSet
        Try
            ' Sorting by TaskStatusOrder sets the dropdown order; the bound value is
            ' iTaskStatusID, not the description.
            ds = clsDbiTaskStatus.GetDataSetSort("TaskStatusOrder")

            cmbStatus.DataSource = ds.Tables(0)
            cmbStatus.ValueMember = "iTaskStatusID"
            cmbStatus.DisplayMember = "TaskStatusDescription"
            cmbStatus.DataBind()
        Catch ex As Exception
            ' return combo and exit
            MessageBox.Show("PopulatecmbStatus :" & ex.Message)
        End Try
    End Sub

    Private Sub cmbStatus_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbStatus.InitializeLayout

        ' The ID and the sort-order column are hidden, leaving only the Status description
        ' visible.
        Me.cmbStatus.DisplayLayout.Bands(0).Columns("iTaskStatusID").Hidden = True

        Me.cmbStatus.DisplayLayout.Bands(0).Columns("TaskStatusOrder").Hidden = True

        Me.cmbStatus.DisplayLayout.Bands(0).Columns("TaskStatusDescription").Width = 150
        Me.cmbStatus.DisplayLayout.Bands(0).Columns("TaskStatusDescription").Header.Caption = "Status"
    End Sub

    Private Sub PopulatecmbPriority()
        Dim ds As DataSet
        Try
            ' Priorities are loaded the same way as statuses, ordered by TaskPriorityOrder and
            ' keyed by iTaskPriorityID.
            ds = clsDbiTaskPriority.GetDataSetSort("TaskPriorityOrder")

            cmbPriority.DataSource = ds.Tables(0)
            cmbPriority.ValueMember = "iTaskPriorityID"
            cmbPriority.DisplayMember = "TaskPriorityDescription"
            cmbPriority.DataBind()
        Catch ex As Exception
            ' return combo and exit
            MessageBox.Show("PopulatecmbPriority :" & ex.Message)
        End Try
    End Sub

    Private Sub cmbPriority_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbPriority.InitializeLayout

        ' As with the status combo, the ID and order columns are hidden.
        Me.cmbPriority.DisplayLayout.Bands(0).Columns("iTaskPriorityID").Hidden = True

        Me.cmbPriority.DisplayLayout.Bands(0).Columns("TaskPriorityOrder").Hidden = True

        Me.cmbPriority.DisplayLayout.Bands(0).Columns("TaskPriorityDescription").Width = 150
        Me.cmbPriority.DisplayLayout.Bands(0).Columns("TaskPriorityDescription").Header.Caption = "Priority"
    End Sub

    ''' <summary>
    ''' Has no Try, so a data error here reaches the caller, which includes the KeyUp shortcuts that
    ''' refresh the grid.
    ''' </summary>
    Private Sub PopulateItemGrid()
        Dim ds As DataSet

        ds = clsDbiJobItem.GetJobItemDataset(gJobID)

        dg.DataSource = ds

        ' The navigator is shown only when the job has at least one item row.
        If ds.Tables(0).Rows.Count > 0 Then
            gridNav.Visible = True
        Else
            gridNav.Visible = False
        End If

        ' set thiss grid to be controlled by grid navigator
        gridNav.MyGrid = dg
    End Sub
    Private Sub dg_InitializeLayout(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' set our display layout settings
        With dg.DisplayLayout
            .BorderStyle = UIElementBorderStyle.Rounded4

        End With

        ' Auto-resize runs before the fixed widths below, so those widths are the ones that
        ' remain. JobItemSerial gets no width, so it keeps the auto-resized size.
        dg.DisplayLayout.Bands(0).PerformAutoResizeColumns(False, PerformAutoSizeType.None)

        Me.dg.DisplayLayout.Bands(0).Columns("JobItemID").Hidden = True
        Me.dg.DisplayLayout.Bands(0).Columns("JobID").Hidden = True

        Me.dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        ' Every visible column is set to NoEdit, making the item grid view-only.
        Me.dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Activation.NoEdit
        Me.dg.DisplayLayout.Bands(0).Columns("ItemNo").Width = 80

        Me.dg.DisplayLayout.Bands(0).Columns("ItemAltNo").Hidden = True

        Me.dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"
        Me.dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Activation.NoEdit
        Me.dg.DisplayLayout.Bands(0).Columns("ItemDescription").Width = 150

        Me.dg.DisplayLayout.Bands(0).Columns("JobItemQty").Header.Caption = "Quantity"
        Me.dg.DisplayLayout.Bands(0).Columns("JobItemQty").CellActivation = Activation.NoEdit
        Me.dg.DisplayLayout.Bands(0).Columns("JobItemQty").CellAppearance.TextHAlign = HAlign.Center
        Me.dg.DisplayLayout.Bands(0).Columns("JobItemQty").Width = 50

        Me.dg.DisplayLayout.Bands(0).Columns("JobItemSerial").Header.Caption = "Serial Number"
        Me.dg.DisplayLayout.Bands(0).Columns("JobItemSerial").CellActivation = Activation.NoEdit

    End Sub

#Region " Task Edit In Line "
    ''' <summary>
    ''' Builds a two-table DataSet of tasks and their items linked by task ID, so dgTasks shows each
    ''' task's items as a child band.
    ''' </summary>
    Private Sub PopulatedgTasks()

        Dim dsTemp As DataSet
        Dim dsTemp1 As DataSet
        Dim dsRel As DataRelation
        Dim ds As DataSet = New DataSet()
        Dim g_guidtaskID As Guid

        Try

            ' Tasks are filtered by @JobID and ordered by TaskOrder, then TaskNumber, which sets
            ' the row order in the grid.
            dsTemp = clsDbiTask.GetDataSetLikeSort("TaskOrder, TaskNumber", New SqlParameter("@JobID", gJobID))
            dsTemp1 = clsDbilnkTaskItems.GetTaskItemDataset(gJobID, g_guidtaskID, True)

            ' Copies are added because a DataTable can belong to only one DataSet, and the source
            ' tables are already owned by the datasets the data layer returned.
            ds.Tables.Add(dsTemp.Tables(0).Copy)
            ds.Tables.Add(dsTemp1.Tables(0).Copy)
            ' Parent is the task's iTaskID and child is the item's TaskID; the two columns must
            ' share a data type. By default the relation also adds a foreign-key constraint, so an
            ' item whose TaskID matches no task makes Relations.Add throw. The empty catch then
            ' leaves dgTasks without the new data.
            dsRel = New DataRelation("Items1", ds.Tables(0).Columns("iTaskID"), ds.Tables(1).Columns("TaskID"))

            ds.Relations.Add(dsRel)
            ' The attachments, read by dgTasks_InitializeRow to mark the tasks that have some.
            m_dsAttahmentBuffer = clsDbiAttachment.GetDataSet()
            ' The whole DataSet is bound so the grid can follow the Items1 relation into a child
            ' band.
            dgTasks.DataSource = ds
            dgTasks.DataBind()


            ' set our row edit template
            dgTasks.DisplayLayout.Bands(0).RowEditTemplate = dgEditTask
            ' The edit template is reattached and placed at 0,0 on every repopulation, after the
            ' bind.
            dgTasks.DisplayLayout.Bands(0).RowEditTemplate.Left = 0
            dgTasks.DisplayLayout.Bands(0).RowEditTemplate.Top = 0


        Catch ex As Exception

        End Try


    End Sub

#End Region

End Class
#End Region
