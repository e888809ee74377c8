Partial Class frmJobAddEdit_V2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()

        Dim Appearance302 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance306 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance307 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance308 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance185 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance113 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance127 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance128 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance129 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance130 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance314 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance315 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance316 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance317 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance318 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance319 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance167 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance235 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        '
        'txtCustomer
        '
        Me.txtCustomer.Location = New System.Drawing.Point(183, 243)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Size = New System.Drawing.Size(380, 21)
        Me.txtCustomer.TabIndex = 6
        '
        'UltraLabel8
        '
        Appearance302.TextHAlignAsString = "Right"
        Appearance302.TextVAlignAsString = "Middle"
        Me.UltraLabel8.Appearance = Appearance302
        Me.UltraLabel8.Location = New System.Drawing.Point(73, 481)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel8.TabIndex = 88
        Me.UltraLabel8.Text = "Additional Note:"
        '
        'btnCustomer
        '
        Me.btnCustomer.Location = New System.Drawing.Point(569, 243)
        Me.btnCustomer.Name = "btnCustomer"
        Me.btnCustomer.Size = New System.Drawing.Size(93, 23)
        Me.btnCustomer.TabIndex = 84
        Me.btnCustomer.Text = "..."
        '
        'btnAutoNumber
        '
        Me.btnAutoNumber.Location = New System.Drawing.Point(310, 49)
        Me.btnAutoNumber.Name = "btnAutoNumber"
        Me.btnAutoNumber.Size = New System.Drawing.Size(93, 23)
        Me.btnAutoNumber.TabIndex = 86
        Me.btnAutoNumber.Text = "Auto Generate"
        '
        'UltraLabel5
        '
        Appearance306.ForeColor = System.Drawing.Color.Red
        Appearance306.TextHAlignAsString = "Right"
        Appearance306.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance306
        Me.UltraLabel5.Location = New System.Drawing.Point(77, 78)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel5.TabIndex = 85
        Me.UltraLabel5.Text = "Job Manager :"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(6, 656)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(329, 16)
        Me.Label2.TabIndex = 89
        Me.Label2.Text = "Save - CNTRL+S     Exit - CNTRL+X     Print - CNTRL+P"
        '
        'lblMsg
        '
        Appearance307.ForeColor = System.Drawing.Color.Red
        Appearance307.TextHAlignAsString = "Right"
        Me.lblMsg.Appearance = Appearance307
        Me.lblMsg.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.Location = New System.Drawing.Point(3, 653)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(947, 23)
        Me.lblMsg.TabIndex = 75
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.Label1)
        Me.UltraTabPageControl3.Controls.Add(Me.lblTotalHours)
        Me.UltraTabPageControl3.Controls.Add(Me.dgEditTask)
        Me.UltraTabPageControl3.Controls.Add(Me.cmbEmployee)
        Me.UltraTabPageControl3.Controls.Add(Me.cmbPriority)
        Me.UltraTabPageControl3.Controls.Add(Me.cmbStatus)
        Me.UltraTabPageControl3.Controls.Add(Me.dgTasks)
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(953, 679)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(625, 653)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(318, 16)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "(Fab - blue)   Copy - CNTRL+C     Picking - CNTRL+P"
        '
        'lblTotalHours
        '
        Me.lblTotalHours.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance308.ForeColor = System.Drawing.Color.Black
        Appearance308.TextHAlignAsString = "Right"
        Appearance308.TextVAlignAsString = "Middle"
        Me.lblTotalHours.Appearance = Appearance308
        Me.lblTotalHours.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalHours.Location = New System.Drawing.Point(101, 650)
        Me.lblTotalHours.Name = "lblTotalHours"
        Me.lblTotalHours.Size = New System.Drawing.Size(284, 23)
        Me.lblTotalHours.TabIndex = 93
        '
        'dgEditTask
        '
        Me.dgEditTask.AutoScroll = True
        Me.dgEditTask.AutoSize = True
        Me.dgEditTask.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgEditTask.ColumnData.AddRange(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData() {New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("iTaskID", GetType(System.Guid), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskOrder", GetType(Integer), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskDescription", GetType(String), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskNumber", GetType(String), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskDuration", GetType(Decimal), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskDate", GetType(Date), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskPriorityID", GetType(System.Guid), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskPercentageComplete", GetType(Integer), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskStatusID", GetType(System.Guid), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskAssignToID", GetType(Decimal), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskStartDate", GetType(Date), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskCompleteDate", GetType(Date), "vwTasks", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("JobID", GetType(Decimal), "vwTasks", 0)})
        Me.dgEditTask.Controls.Add(Me.btnNote)
        Me.dgEditTask.Controls.Add(Me.btnDelete)
        Me.dgEditTask.Controls.Add(Me.GroupBox2)
        Me.dgEditTask.Controls.Add(Me.btnRemoveItem)
        Me.dgEditTask.Controls.Add(Me.btnAddItem)
        Me.dgEditTask.Controls.Add(Me.btnTemplateCancel)
        Me.dgEditTask.Controls.Add(Me.btnTemplateOk)
        Me.dgEditTask.Controls.Add(Me.GroupBox1)
        Me.dgEditTask.DialogSettings.AcceptButton = Me.btnTemplateOk
        Me.dgEditTask.DialogSettings.CancelButton = Me.btnTemplateCancel
        Me.dgEditTask.DialogSettings.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.dgEditTask.Location = New System.Drawing.Point(3, 3)
        Me.dgEditTask.Name = "dgEditTask"
        Me.dgEditTask.Size = New System.Drawing.Size(925, 530)
        Me.dgEditTask.TabIndex = 40
        Me.dgEditTask.Visible = False
        '
        'btnNote
        '
        Me.btnNote.Location = New System.Drawing.Point(790, 271)
        Me.btnNote.Name = "btnNote"
        Me.btnNote.Size = New System.Drawing.Size(120, 30)
        Me.btnNote.TabIndex = 46
        Me.btnNote.Text = "Note"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(790, 12)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(120, 30)
        Me.btnDelete.TabIndex = 45
        Me.btnDelete.Text = "&Delete"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgTaskItems)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 307)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(781, 214)
        Me.GroupBox2.TabIndex = 44
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Items"
        '
        'dgTaskItems
        '
        Appearance185.BackColor = System.Drawing.SystemColors.Window
        Appearance185.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgTaskItems.DisplayLayout.Appearance = Appearance185
        Me.dgTaskItems.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dgTaskItems.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgTaskItems.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False
        Appearance36.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance36.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance36.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance36.BorderColor = System.Drawing.SystemColors.Window
        Me.dgTaskItems.DisplayLayout.GroupByBox.Appearance = Appearance36
        Appearance37.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgTaskItems.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance37
        Me.dgTaskItems.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance38.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance38.BackColor2 = System.Drawing.SystemColors.Control
        Appearance38.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance38.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgTaskItems.DisplayLayout.GroupByBox.PromptAppearance = Appearance38
        Me.dgTaskItems.DisplayLayout.MaxColScrollRegions = 1
        Me.dgTaskItems.DisplayLayout.MaxRowScrollRegions = 1
        Appearance39.BackColor = System.Drawing.SystemColors.Window
        Appearance39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgTaskItems.DisplayLayout.Override.ActiveCellAppearance = Appearance39
        Appearance40.BackColor = System.Drawing.SystemColors.Window
        Appearance40.ForeColor = System.Drawing.Color.Black
        Me.dgTaskItems.DisplayLayout.Override.ActiveRowAppearance = Appearance40
        Me.dgTaskItems.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        Me.dgTaskItems.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True
        Me.dgTaskItems.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
        Me.dgTaskItems.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgTaskItems.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance41.BackColor = System.Drawing.SystemColors.Window
        Me.dgTaskItems.DisplayLayout.Override.CardAreaAppearance = Appearance41
        Appearance113.BorderColor = System.Drawing.Color.Silver
        Appearance113.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgTaskItems.DisplayLayout.Override.CellAppearance = Appearance113
        Me.dgTaskItems.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dgTaskItems.DisplayLayout.Override.CellPadding = 0
        Appearance127.BackColor = System.Drawing.SystemColors.Control
        Appearance127.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance127.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance127.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance127.BorderColor = System.Drawing.SystemColors.Window
        Me.dgTaskItems.DisplayLayout.Override.GroupByRowAppearance = Appearance127
        Appearance128.ForeColor = System.Drawing.Color.Red
        Appearance128.TextHAlignAsString = "Left"
        Me.dgTaskItems.DisplayLayout.Override.HeaderAppearance = Appearance128
        Me.dgTaskItems.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgTaskItems.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance129.BackColor = System.Drawing.SystemColors.Window
        Appearance129.BorderColor = System.Drawing.Color.Silver
        Me.dgTaskItems.DisplayLayout.Override.RowAppearance = Appearance129
        Me.dgTaskItems.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        Me.dgTaskItems.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
        Appearance130.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgTaskItems.DisplayLayout.Override.TemplateAddRowAppearance = Appearance130
        Me.dgTaskItems.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgTaskItems.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgTaskItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgTaskItems.Location = New System.Drawing.Point(3, 16)
        Me.dgTaskItems.Name = "dgTaskItems"
        Me.dgTaskItems.Size = New System.Drawing.Size(775, 195)
        Me.dgTaskItems.TabIndex = 3
        Me.dgTaskItems.Text = "UltraGrid1"
        '
        'btnRemoveItem
        '
        Me.btnRemoveItem.Location = New System.Drawing.Point(790, 356)
        Me.btnRemoveItem.Name = "btnRemoveItem"
        Me.btnRemoveItem.Size = New System.Drawing.Size(120, 30)
        Me.btnRemoveItem.TabIndex = 2
        Me.btnRemoveItem.Text = "Remove Item"
        '
        'btnAddItem
        '
        Me.btnAddItem.Location = New System.Drawing.Point(790, 320)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(120, 30)
        Me.btnAddItem.TabIndex = 1
        Me.btnAddItem.Text = "Add Item"
        '
        'btnTemplateCancel
        '
        Me.btnTemplateCancel.Location = New System.Drawing.Point(790, 84)
        Me.btnTemplateCancel.Name = "btnTemplateCancel"
        Me.btnTemplateCancel.Size = New System.Drawing.Size(120, 30)
        Me.btnTemplateCancel.TabIndex = 4
        Me.btnTemplateCancel.Text = "&Cancel"
        '
        'btnTemplateOk
        '
        Me.btnTemplateOk.Location = New System.Drawing.Point(790, 48)
        Me.btnTemplateOk.Name = "btnTemplateOk"
        Me.btnTemplateOk.Size = New System.Drawing.Size(120, 30)
        Me.btnTemplateOk.TabIndex = 3
        Me.btnTemplateOk.Text = "&OK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.UltraLabel22)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskIsFabrication)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskDurationMins)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskDurationHours)
        Me.GroupBox1.Controls.Add(Me.UltraLabel21)
        Me.GroupBox1.Controls.Add(Me.UltraLabel20)
        Me.GroupBox1.Controls.Add(Me.UltraLabel18)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskIsInvoiced)
        Me.GroupBox1.Controls.Add(Me.UltraLabel15)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskComment)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskPercentageComplete1)
        Me.GroupBox1.Controls.Add(Me.lblTaskPercentageComplete1)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskAssignToID)
        Me.GroupBox1.Controls.Add(Me.lblTaskAssignToID)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskNumber)
        Me.GroupBox1.Controls.Add(Me.ugcpiTaskID)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskCompleteDate)
        Me.GroupBox1.Controls.Add(Me.lblTaskNumber)
        Me.GroupBox1.Controls.Add(Me.lblTaskCompleteDate)
        Me.GroupBox1.Controls.Add(Me.lblTaskDate)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskStartDate)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskDate)
        Me.GroupBox1.Controls.Add(Me.lblTaskStartDate)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskStatusID)
        Me.GroupBox1.Controls.Add(Me.lblTaskDescription)
        Me.GroupBox1.Controls.Add(Me.lblTaskStatusID)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskDescription)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskDuration)
        Me.GroupBox1.Controls.Add(Me.lblTaskPriorityID)
        Me.GroupBox1.Controls.Add(Me.lblTaskDuration)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskPriorityID)
        Me.GroupBox1.Controls.Add(Me.ugcpTaskOrder)
        Me.GroupBox1.Controls.Add(Me.lblTaskOrder)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(781, 298)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Task Details"
        '
        'UltraLabel22
        '
        Appearance314.TextHAlignAsString = "Right"
        Appearance314.TextVAlignAsString = "Middle"
        Me.UltraLabel22.Appearance = Appearance314
        Me.UltraLabel22.Location = New System.Drawing.Point(5, 205)
        Me.UltraLabel22.Name = "UltraLabel22"
        Me.UltraLabel22.Size = New System.Drawing.Size(109, 20)
        Me.UltraLabel22.TabIndex = 56
        Me.UltraLabel22.Tag = "TaskStartDate"
        Me.UltraLabel22.Text = "Is Fabrication:"
        '
        'ugcpTaskIsFabrication
        '
        Me.ugcpTaskIsFabrication.ColumnKey = "TaskIsFabrication"
        Me.ugcpTaskIsFabrication.Location = New System.Drawing.Point(120, 205)
        Me.ugcpTaskIsFabrication.Name = "ugcpTaskIsFabrication"
        Me.ugcpTaskIsFabrication.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskIsFabrication.TabIndex = 55
        Me.ugcpTaskIsFabrication.Text = "Band or column does not exist."
        '
        'ugcpTaskDurationMins
        '
        Me.ugcpTaskDurationMins.ColumnKey = "TaskDurationMins"
        Me.ugcpTaskDurationMins.Location = New System.Drawing.Point(639, 127)
        Me.ugcpTaskDurationMins.Name = "ugcpTaskDurationMins"
        Me.ugcpTaskDurationMins.Size = New System.Drawing.Size(70, 20)
        Me.ugcpTaskDurationMins.TabIndex = 4
        Me.ugcpTaskDurationMins.Text = "Band or column does not exist."
        '
        'ugcpTaskDurationHours
        '
        Me.ugcpTaskDurationHours.ColumnKey = "TaskDurationHours"
        Me.ugcpTaskDurationHours.Location = New System.Drawing.Point(380, 127)
        Me.ugcpTaskDurationHours.Name = "ugcpTaskDurationHours"
        Me.ugcpTaskDurationHours.Size = New System.Drawing.Size(62, 20)
        Me.ugcpTaskDurationHours.TabIndex = 3
        Me.ugcpTaskDurationHours.Text = "Band or column does not exist."
        '
        'UltraLabel21
        '
        Appearance315.TextHAlignAsString = "Left"
        Appearance315.TextVAlignAsString = "Middle"
        Me.UltraLabel21.Appearance = Appearance315
        Me.UltraLabel21.Location = New System.Drawing.Point(715, 127)
        Me.UltraLabel21.Name = "UltraLabel21"
        Me.UltraLabel21.Size = New System.Drawing.Size(44, 20)
        Me.UltraLabel21.TabIndex = 54
        Me.UltraLabel21.Tag = "TaskDuration"
        Me.UltraLabel21.Text = "mins"
        '
        'UltraLabel20
        '
        Appearance316.TextHAlignAsString = "Left"
        Appearance316.TextVAlignAsString = "Middle"
        Me.UltraLabel20.Appearance = Appearance316
        Me.UltraLabel20.Location = New System.Drawing.Point(455, 127)
        Me.UltraLabel20.Name = "UltraLabel20"
        Me.UltraLabel20.Size = New System.Drawing.Size(44, 20)
        Me.UltraLabel20.TabIndex = 3
        Me.UltraLabel20.Tag = "TaskDuration"
        Me.UltraLabel20.Text = "hrs"
        '
        'UltraLabel18
        '
        Appearance317.TextHAlignAsString = "Right"
        Appearance317.TextVAlignAsString = "Middle"
        Me.UltraLabel18.Appearance = Appearance317
        Me.UltraLabel18.Location = New System.Drawing.Point(524, 179)
        Me.UltraLabel18.Name = "UltraLabel18"
        Me.UltraLabel18.Size = New System.Drawing.Size(109, 20)
        Me.UltraLabel18.TabIndex = 49
        Me.UltraLabel18.Tag = "TaskStartDate"
        Me.UltraLabel18.Text = "Is Invoiced:"
        '
        'ugcpTaskIsInvoiced
        '
        Me.ugcpTaskIsInvoiced.ColumnKey = "TaskIsInvoiced"
        Me.ugcpTaskIsInvoiced.Location = New System.Drawing.Point(639, 179)
        Me.ugcpTaskIsInvoiced.Name = "ugcpTaskIsInvoiced"
        Me.ugcpTaskIsInvoiced.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskIsInvoiced.TabIndex = 10
        Me.ugcpTaskIsInvoiced.Text = "Band or column does not exist."
        '
        'UltraLabel15
        '
        Appearance318.TextHAlignAsString = "Right"
        Appearance318.TextVAlignAsString = "Middle"
        Me.UltraLabel15.Appearance = Appearance318
        Me.UltraLabel15.Location = New System.Drawing.Point(5, 231)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(109, 20)
        Me.UltraLabel15.TabIndex = 48
        Me.UltraLabel15.Tag = "TaskStartDate"
        Me.UltraLabel15.Text = "Comment:"
        '
        'ugcpTaskComment
        '
        Me.ugcpTaskComment.ColumnKey = "TaskComment"
        Me.ugcpTaskComment.Location = New System.Drawing.Point(120, 231)
        Me.ugcpTaskComment.Name = "ugcpTaskComment"
        Me.ugcpTaskComment.Size = New System.Drawing.Size(639, 50)
        Me.ugcpTaskComment.TabIndex = 10
        Me.ugcpTaskComment.Text = "Band or column does not exist."
        '
        'ugcpTaskPercentageComplete1
        '
        Me.ugcpTaskPercentageComplete1.ColumnKey = "TaskPercentageComplete"
        Me.ugcpTaskPercentageComplete1.Location = New System.Drawing.Point(121, 179)
        Me.ugcpTaskPercentageComplete1.Name = "ugcpTaskPercentageComplete1"
        Me.ugcpTaskPercentageComplete1.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskPercentageComplete1.TabIndex = 8
        Me.ugcpTaskPercentageComplete1.Text = "Band or column does not exist."
        '
        'lblTaskPercentageComplete1
        '
        Appearance319.TextHAlignAsString = "Right"
        Appearance319.TextVAlignAsString = "Middle"
        Me.lblTaskPercentageComplete1.Appearance = Appearance319
        Me.lblTaskPercentageComplete1.Location = New System.Drawing.Point(16, 179)
        Me.lblTaskPercentageComplete1.Name = "lblTaskPercentageComplete1"
        Me.lblTaskPercentageComplete1.Size = New System.Drawing.Size(100, 20)
        Me.lblTaskPercentageComplete1.TabIndex = 45
        Me.lblTaskPercentageComplete1.Tag = "TaskPercentageComplete"
        Me.lblTaskPercentageComplete1.Text = "Complete %:"
        '
        'ugcpTaskAssignToID
        '
        Me.ugcpTaskAssignToID.ColumnKey = "TaskAssignToID"
        Me.ugcpTaskAssignToID.Location = New System.Drawing.Point(121, 153)
        Me.ugcpTaskAssignToID.Name = "ugcpTaskAssignToID"
        Me.ugcpTaskAssignToID.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskAssignToID.TabIndex = 5
        Me.ugcpTaskAssignToID.Text = "Band or column does not exist."
        '
        'lblTaskAssignToID
        '
        Appearance167.TextHAlignAsString = "Right"
        Me.lblTaskAssignToID.Appearance = Appearance167
        Me.lblTaskAssignToID.Location = New System.Drawing.Point(15, 153)
        Me.lblTaskAssignToID.Name = "lblTaskAssignToID"
        Me.lblTaskAssignToID.Size = New System.Drawing.Size(100, 20)
        Me.lblTaskAssignToID.TabIndex = 22
        Me.lblTaskAssignToID.Tag = "TaskAssignToID"
        Me.lblTaskAssignToID.Text = "Assign To:"
        '
        'ugcpTaskNumber
        '
        Me.ugcpTaskNumber.ColumnKey = "TaskNumber"
        Me.ugcpTaskNumber.Enabled = False
        Me.ugcpTaskNumber.Location = New System.Drawing.Point(121, 19)
        Me.ugcpTaskNumber.Name = "ugcpTaskNumber"
        Me.ugcpTaskNumber.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskNumber.TabIndex = 10
        Me.ugcpTaskNumber.Text = "Band or column does not exist."
        '
        'ugcpiTaskID
        '
        Me.ugcpiTaskID.ColumnKey = "iTaskID"
        Me.ugcpiTaskID.Location = New System.Drawing.Point(379, 45)
        Me.ugcpiTaskID.Name = "ugcpiTaskID"
        Me.ugcpiTaskID.Size = New System.Drawing.Size(121, 20)
        Me.ugcpiTaskID.TabIndex = 1
        Me.ugcpiTaskID.Text = "Band or column does not exist."
        Me.ugcpiTaskID.Visible = False
        '
        'ugcpTaskCompleteDate
        '
        Me.ugcpTaskCompleteDate.ColumnKey = "TaskCompleteDate"
        Me.ugcpTaskCompleteDate.Location = New System.Drawing.Point(639, 153)
        Me.ugcpTaskCompleteDate.Name = "ugcpTaskCompleteDate"
        Me.ugcpTaskCompleteDate.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskCompleteDate.TabIndex = 7
        Me.ugcpTaskCompleteDate.Text = "Band or column does not exist."
        '
        'lblTaskNumber
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblTaskNumber.Appearance = Appearance2
        Me.lblTaskNumber.Location = New System.Drawing.Point(6, 19)
        Me.lblTaskNumber.Name = "lblTaskNumber"
        Me.lblTaskNumber.Size = New System.Drawing.Size(109, 20)
        Me.lblTaskNumber.TabIndex = 2
        Me.lblTaskNumber.Tag = "TaskNumber"
        Me.lblTaskNumber.Text = "Task Number:"
        '
        'lblTaskCompleteDate
        '
        Appearance12.TextHAlignAsString = "Right"
        Appearance12.TextVAlignAsString = "Middle"
        Me.lblTaskCompleteDate.Appearance = Appearance12
        Me.lblTaskCompleteDate.Location = New System.Drawing.Point(524, 153)
        Me.lblTaskCompleteDate.Name = "lblTaskCompleteDate"
        Me.lblTaskCompleteDate.Size = New System.Drawing.Size(109, 20)
        Me.lblTaskCompleteDate.TabIndex = 20
        Me.lblTaskCompleteDate.Tag = "TaskCompleteDate"
        Me.lblTaskCompleteDate.Text = "Complete Date:"
        '
        'lblTaskDate
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblTaskDate.Appearance = Appearance4
        Me.lblTaskDate.Location = New System.Drawing.Point(265, 19)
        Me.lblTaskDate.Name = "lblTaskDate"
        Me.lblTaskDate.Size = New System.Drawing.Size(109, 20)
        Me.lblTaskDate.TabIndex = 4
        Me.lblTaskDate.Tag = "TaskDate"
        Me.lblTaskDate.Text = "Date:"
        '
        'ugcpTaskStartDate
        '
        Me.ugcpTaskStartDate.ColumnKey = "TaskStartDate"
        Me.ugcpTaskStartDate.Location = New System.Drawing.Point(380, 153)
        Me.ugcpTaskStartDate.Name = "ugcpTaskStartDate"
        Me.ugcpTaskStartDate.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskStartDate.TabIndex = 6
        Me.ugcpTaskStartDate.Text = "Band or column does not exist."
        '
        'ugcpTaskDate
        '
        Me.ugcpTaskDate.ColumnKey = "TaskDate"
        Me.ugcpTaskDate.Enabled = False
        Me.ugcpTaskDate.Location = New System.Drawing.Point(380, 19)
        Me.ugcpTaskDate.Name = "ugcpTaskDate"
        Me.ugcpTaskDate.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskDate.TabIndex = 9
        Me.ugcpTaskDate.Text = "Band or column does not exist."
        '
        'lblTaskStartDate
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.lblTaskStartDate.Appearance = Appearance5
        Me.lblTaskStartDate.Location = New System.Drawing.Point(265, 153)
        Me.lblTaskStartDate.Name = "lblTaskStartDate"
        Me.lblTaskStartDate.Size = New System.Drawing.Size(109, 20)
        Me.lblTaskStartDate.TabIndex = 18
        Me.lblTaskStartDate.Tag = "TaskStartDate"
        Me.lblTaskStartDate.Text = "Start Date:"
        '
        'ugcpTaskStatusID
        '
        Me.ugcpTaskStatusID.ColumnKey = "TaskStatusID"
        Me.ugcpTaskStatusID.Location = New System.Drawing.Point(379, 179)
        Me.ugcpTaskStatusID.Name = "ugcpTaskStatusID"
        Me.ugcpTaskStatusID.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskStatusID.TabIndex = 9
        Me.ugcpTaskStatusID.Text = "Band or column does not exist."
        '
        'lblTaskDescription
        '
        Appearance6.ForeColor = System.Drawing.Color.Red
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.lblTaskDescription.Appearance = Appearance6
        Me.lblTaskDescription.Location = New System.Drawing.Point(5, 71)
        Me.lblTaskDescription.Name = "lblTaskDescription"
        Me.lblTaskDescription.Size = New System.Drawing.Size(109, 20)
        Me.lblTaskDescription.TabIndex = 8
        Me.lblTaskDescription.Tag = "TaskDescription"
        Me.lblTaskDescription.Text = "Description:"
        '
        'lblTaskStatusID
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.lblTaskStatusID.Appearance = Appearance7
        Me.lblTaskStatusID.Location = New System.Drawing.Point(264, 179)
        Me.lblTaskStatusID.Name = "lblTaskStatusID"
        Me.lblTaskStatusID.Size = New System.Drawing.Size(109, 20)
        Me.lblTaskStatusID.TabIndex = 16
        Me.lblTaskStatusID.Tag = "TaskStatusID"
        Me.lblTaskStatusID.Text = "Status:"
        '
        'ugcpTaskDescription
        '
        Me.ugcpTaskDescription.ColumnKey = "TaskDescription"
        Me.ugcpTaskDescription.Location = New System.Drawing.Point(120, 71)
        Me.ugcpTaskDescription.Name = "ugcpTaskDescription"
        Me.ugcpTaskDescription.Size = New System.Drawing.Size(639, 50)
        Me.ugcpTaskDescription.TabIndex = 1
        Me.ugcpTaskDescription.Text = "Band or column does not exist."
        '
        'ugcpTaskDuration
        '
        Me.ugcpTaskDuration.ColumnKey = "TaskDuration"
        Me.ugcpTaskDuration.Location = New System.Drawing.Point(639, 45)
        Me.ugcpTaskDuration.Name = "ugcpTaskDuration"
        Me.ugcpTaskDuration.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskDuration.TabIndex = 3
        Me.ugcpTaskDuration.Text = "Band or column does not exist."
        Me.ugcpTaskDuration.Visible = False
        '
        'lblTaskPriorityID
        '
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.lblTaskPriorityID.Appearance = Appearance8
        Me.lblTaskPriorityID.Location = New System.Drawing.Point(6, 127)
        Me.lblTaskPriorityID.Name = "lblTaskPriorityID"
        Me.lblTaskPriorityID.Size = New System.Drawing.Size(109, 20)
        Me.lblTaskPriorityID.TabIndex = 10
        Me.lblTaskPriorityID.Tag = "TaskPriorityID"
        Me.lblTaskPriorityID.Text = "Priority:"
        '
        'lblTaskDuration
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.lblTaskDuration.Appearance = Appearance9
        Me.lblTaskDuration.Location = New System.Drawing.Point(265, 127)
        Me.lblTaskDuration.Name = "lblTaskDuration"
        Me.lblTaskDuration.Size = New System.Drawing.Size(109, 20)
        Me.lblTaskDuration.TabIndex = 14
        Me.lblTaskDuration.Tag = "TaskDuration"
        Me.lblTaskDuration.Text = "Duration :"
        '
        'ugcpTaskPriorityID
        '
        Me.ugcpTaskPriorityID.ColumnKey = "TaskPriorityID"
        Me.ugcpTaskPriorityID.Location = New System.Drawing.Point(121, 127)
        Me.ugcpTaskPriorityID.Name = "ugcpTaskPriorityID"
        Me.ugcpTaskPriorityID.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskPriorityID.TabIndex = 2
        Me.ugcpTaskPriorityID.Text = "Band or column does not exist."
        '
        'ugcpTaskOrder
        '
        Me.ugcpTaskOrder.ColumnKey = "TaskOrder"
        Me.ugcpTaskOrder.Location = New System.Drawing.Point(121, 45)
        Me.ugcpTaskOrder.Name = "ugcpTaskOrder"
        Me.ugcpTaskOrder.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskOrder.TabIndex = 0
        Me.ugcpTaskOrder.Text = "Band or column does not exist."
        '
        'lblTaskOrder
        '
        Appearance10.TextHAlignAsString = "Right"
        Appearance10.TextVAlignAsString = "Middle"
        Me.lblTaskOrder.Appearance = Appearance10
        Me.lblTaskOrder.Location = New System.Drawing.Point(6, 45)
        Me.lblTaskOrder.Name = "lblTaskOrder"
        Me.lblTaskOrder.Size = New System.Drawing.Size(109, 20)
        Me.lblTaskOrder.TabIndex = 12
        Me.lblTaskOrder.Tag = "TaskOrder"
        Me.lblTaskOrder.Text = "Order:"
        '
        'cmbEmployee
        '
        Me.cmbEmployee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance235.BackColor = System.Drawing.SystemColors.Window
        Appearance235.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbEmployee.DisplayLayout.Appearance = Appearance235
    End Sub

End Class
