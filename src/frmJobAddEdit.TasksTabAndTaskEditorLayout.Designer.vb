Partial Class frmJobAddEdit
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        ' 
        'txtLocation
        ' 
        Me.txtLocation.Location = New System.Drawing.Point(182, 454)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(480, 21)
        Me.txtLocation.TabIndex = 16
        Me.txtLocation.Visible = False
        ' 
        'txtAdditionalNote
        ' 
        Me.txtAdditionalNote.Location = New System.Drawing.Point(182, 481)
        Me.txtAdditionalNote.Multiline = True
        Me.txtAdditionalNote.Name = "txtAdditionalNote"
        Me.txtAdditionalNote.Size = New System.Drawing.Size(480, 109)
        Me.txtAdditionalNote.TabIndex = 17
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
        Appearance21.TextHAlignAsString = "Right"
        Appearance21.TextVAlignAsString = "Middle"
        Me.UltraLabel8.Appearance = Appearance21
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
        Appearance2.ForeColor = System.Drawing.Color.Red
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel5.Appearance = Appearance2
        Me.UltraLabel5.Location = New System.Drawing.Point(77, 78)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel5.TabIndex = 85
        Me.UltraLabel5.Text = "Job Manager :"
        ' 
        'Label2
        ' 
        Me.Label2.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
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
        Appearance4.ForeColor = System.Drawing.Color.Red
        Appearance4.TextHAlignAsString = "Right"
        Me.lblMsg.Appearance = Appearance4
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
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(953, 679)
        ' 
        'Label1
        ' 
        Me.Label1.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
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
        Me.lblTotalHours.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)
        Appearance27.ForeColor = System.Drawing.Color.Black
        Appearance27.TextHAlignAsString = "Right"
        Appearance27.TextVAlignAsString = "Middle"
        Me.lblTotalHours.Appearance = Appearance27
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
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("iTaskID", GetType(System.Guid), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskOrder", GetType(Integer), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskDescription", GetType(String), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskNumber", GetType(String), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskDuration", GetType(Decimal), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskDate", GetType(Date), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskPriorityID", GetType(System.Guid), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskPercentageComplete", GetType(Integer), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskStatusID", GetType(System.Guid), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskAssignToID", GetType(Decimal), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskStartDate", GetType(Date), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("TaskCompleteDate", GetType(Date), "vwTasks", 0))
        Me.dgEditTask.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("JobID", GetType(Decimal), "vwTasks", 0))
        Me.dgEditTask.Controls.Add(Me.TabControl1)
        Me.dgEditTask.Controls.Add(Me.btnNote)
        Me.dgEditTask.Controls.Add(Me.btnDelete)
        Me.dgEditTask.Controls.Add(Me.btnTemplateCancel)
        Me.dgEditTask.Controls.Add(Me.btnTemplateOk)
        Me.dgEditTask.Controls.Add(Me.GroupBox1)
        Me.dgEditTask.DialogSettings.AcceptButton = Me.btnTemplateOk
        Me.dgEditTask.DialogSettings.CancelButton = Me.btnTemplateCancel
        Me.dgEditTask.DialogSettings.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.dgEditTask.Location = New System.Drawing.Point(25, 92)
        Me.dgEditTask.Name = "dgEditTask"
        Me.dgEditTask.Size = New System.Drawing.Size(933, 530)
        Me.dgEditTask.TabIndex = 40
        Me.dgEditTask.Visible = False
        ' 
        'TabControl1
        ' 
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabControl1.Location = New System.Drawing.Point(0, 307)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(929, 219)
        Me.TabControl1.TabIndex = 48
        ' 
        'TabPage1
        ' 
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(921, 193)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Task Items"
        Me.TabPage1.UseVisualStyleBackColor = True
        ' 
        'GroupBox6
        ' 
        Me.GroupBox6.Controls.Add(Me.dgTaskItems)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(773, 187)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        ' 
        'dgTaskItems
        ' 
        Appearance15.BackColor = System.Drawing.SystemColors.Window
        Appearance15.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgTaskItems.DisplayLayout.Appearance = Appearance15
        Me.dgTaskItems.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dgTaskItems.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgTaskItems.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False
        Appearance20.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance20.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance20.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance20.BorderColor = System.Drawing.SystemColors.Window
        Me.dgTaskItems.DisplayLayout.GroupByBox.Appearance = Appearance20
        Appearance17.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgTaskItems.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance17
        Me.dgTaskItems.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance26.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance26.BackColor2 = System.Drawing.SystemColors.Control
        Appearance26.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance26.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgTaskItems.DisplayLayout.GroupByBox.PromptAppearance = Appearance26
        Me.dgTaskItems.DisplayLayout.MaxColScrollRegions = 1
        Me.dgTaskItems.DisplayLayout.MaxRowScrollRegions = 1
        Appearance33.BackColor = System.Drawing.SystemColors.Window
        Appearance33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgTaskItems.DisplayLayout.Override.ActiveCellAppearance = Appearance33
        Appearance32.BackColor = System.Drawing.SystemColors.Window
        Appearance32.ForeColor = System.Drawing.Color.Black
        Me.dgTaskItems.DisplayLayout.Override.ActiveRowAppearance = Appearance32
        Me.dgTaskItems.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dgTaskItems.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.True
        Me.dgTaskItems.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
        Me.dgTaskItems.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgTaskItems.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance56.BackColor = System.Drawing.SystemColors.Window
        Me.dgTaskItems.DisplayLayout.Override.CardAreaAppearance = Appearance56
        Appearance14.BorderColor = System.Drawing.Color.Silver
        Appearance14.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgTaskItems.DisplayLayout.Override.CellAppearance = Appearance14
        Me.dgTaskItems.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dgTaskItems.DisplayLayout.Override.CellPadding = 0
        Appearance30.BackColor = System.Drawing.SystemColors.Control
        Appearance30.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance30.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance30.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance30.BorderColor = System.Drawing.SystemColors.Window
        Me.dgTaskItems.DisplayLayout.Override.GroupByRowAppearance = Appearance30
        Appearance18.ForeColor = System.Drawing.Color.Red
        Appearance18.TextHAlignAsString = "Left"
        Me.dgTaskItems.DisplayLayout.Override.HeaderAppearance = Appearance18
        Me.dgTaskItems.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgTaskItems.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance3.BackColor = System.Drawing.SystemColors.Window
        Appearance3.BorderColor = System.Drawing.Color.Silver
        Me.dgTaskItems.DisplayLayout.Override.RowAppearance = Appearance3
        Me.dgTaskItems.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        Me.dgTaskItems.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
        Appearance23.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgTaskItems.DisplayLayout.Override.TemplateAddRowAppearance = Appearance23
        Me.dgTaskItems.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgTaskItems.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgTaskItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgTaskItems.Location = New System.Drawing.Point(3, 16)
        Me.dgTaskItems.Name = "dgTaskItems"
        Me.dgTaskItems.Size = New System.Drawing.Size(767, 168)
        Me.dgTaskItems.TabIndex = 3
        Me.dgTaskItems.Text = "UltraGrid1"
        ' 
        'GroupBox4
        ' 
        Me.GroupBox4.Controls.Add(Me.btnAddItem)
        Me.GroupBox4.Controls.Add(Me.btnRemoveItem)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox4.Location = New System.Drawing.Point(776, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(142, 187)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        ' 
        'btnAddItem
        ' 
        Me.btnAddItem.Location = New System.Drawing.Point(10, 16)
        Me.btnAddItem.Name = "btnAddItem"
        Me.btnAddItem.Size = New System.Drawing.Size(120, 30)
        Me.btnAddItem.TabIndex = 1
        Me.btnAddItem.Text = "Add Item"
        ' 
        'btnRemoveItem
        ' 
        Me.btnRemoveItem.Location = New System.Drawing.Point(10, 52)
        Me.btnRemoveItem.Name = "btnRemoveItem"
        Me.btnRemoveItem.Size = New System.Drawing.Size(120, 30)
        Me.btnRemoveItem.TabIndex = 2
        Me.btnRemoveItem.Text = "Remove Item"
        ' 
        'TabPage2
        ' 
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(921, 193)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Attachments"
        Me.TabPage2.UseVisualStyleBackColor = True
        ' 
        'GroupBox2
        ' 
        Me.GroupBox2.Controls.Add(Me.dgAttachments)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(773, 187)
        Me.GroupBox2.TabIndex = 48
        Me.GroupBox2.TabStop = False
        ' 
        'dgAttachments
        ' 
        Appearance64.BackColor = System.Drawing.SystemColors.Window
        Appearance64.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgAttachments.DisplayLayout.Appearance = Appearance64
        Me.dgAttachments.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        Me.dgAttachments.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgAttachments.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.False
        Appearance48.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance48.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance48.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance48.BorderColor = System.Drawing.SystemColors.Window
        Me.dgAttachments.DisplayLayout.GroupByBox.Appearance = Appearance48
        Appearance57.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgAttachments.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance57
        Me.dgAttachments.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance49.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance49.BackColor2 = System.Drawing.SystemColors.Control
        Appearance49.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance49.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgAttachments.DisplayLayout.GroupByBox.PromptAppearance = Appearance49
        Me.dgAttachments.DisplayLayout.MaxColScrollRegions = 1
        Me.dgAttachments.DisplayLayout.MaxRowScrollRegions = 1
        Appearance63.BackColor = System.Drawing.SystemColors.Window
        Appearance63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgAttachments.DisplayLayout.Override.ActiveCellAppearance = Appearance63
        Appearance50.BackColor = System.Drawing.SystemColors.Highlight
        Appearance50.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgAttachments.DisplayLayout.Override.ActiveRowAppearance = Appearance50
        Me.dgAttachments.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgAttachments.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance60.BackColor = System.Drawing.SystemColors.Window
        Me.dgAttachments.DisplayLayout.Override.CardAreaAppearance = Appearance60
        Appearance52.BorderColor = System.Drawing.Color.Silver
        Appearance52.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgAttachments.DisplayLayout.Override.CellAppearance = Appearance52
        Me.dgAttachments.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dgAttachments.DisplayLayout.Override.CellPadding = 0
        Appearance59.BackColor = System.Drawing.SystemColors.Control
        Appearance59.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance59.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance59.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance59.BorderColor = System.Drawing.SystemColors.Window
        Me.dgAttachments.DisplayLayout.Override.GroupByRowAppearance = Appearance59
        Appearance54.TextHAlignAsString = "Left"
        Me.dgAttachments.DisplayLayout.Override.HeaderAppearance = Appearance54
        Me.dgAttachments.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgAttachments.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance62.BackColor = System.Drawing.SystemColors.Window
        Appearance62.BorderColor = System.Drawing.Color.Silver
        Me.dgAttachments.DisplayLayout.Override.RowAppearance = Appearance62
        Me.dgAttachments.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False
        Appearance61.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgAttachments.DisplayLayout.Override.TemplateAddRowAppearance = Appearance61
        Me.dgAttachments.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgAttachments.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgAttachments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgAttachments.Location = New System.Drawing.Point(3, 16)
        Me.dgAttachments.Name = "dgAttachments"
        Me.dgAttachments.Size = New System.Drawing.Size(767, 168)
        Me.dgAttachments.TabIndex = 47
        Me.dgAttachments.Text = "UltraGrid1"
        ' 
        'GroupBox5
        ' 
        Me.GroupBox5.Controls.Add(Me.btnAddFile)
        Me.GroupBox5.Controls.Add(Me.btnRemoveFile)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox5.Location = New System.Drawing.Point(776, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(142, 187)
        Me.GroupBox5.TabIndex = 46
        Me.GroupBox5.TabStop = False
        ' 
        'btnAddFile
        ' 
        Me.btnAddFile.Location = New System.Drawing.Point(10, 16)
        Me.btnAddFile.Name = "btnAddFile"
        Me.btnAddFile.Size = New System.Drawing.Size(120, 30)
        Me.btnAddFile.TabIndex = 1
        Me.btnAddFile.Text = "Add File"
        ' 
        'btnRemoveFile
        ' 
        Me.btnRemoveFile.Location = New System.Drawing.Point(10, 52)
        Me.btnRemoveFile.Name = "btnRemoveFile"
        Me.btnRemoveFile.Size = New System.Drawing.Size(120, 30)
        Me.btnRemoveFile.TabIndex = 2
        Me.btnRemoveFile.Text = "Remove File"
        ' 
        'btnNote
        ' 
        Me.btnNote.Location = New System.Drawing.Point(790, 166)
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
        Me.GroupBox1.Controls.Add(Me.ugcpTaskFixCost)
        Me.GroupBox1.Controls.Add(Me.UltraLabel16)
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
        'ugcpTaskFixCost
        ' 
        Me.ugcpTaskFixCost.ColumnKey = "TaskFixCost"
        Me.ugcpTaskFixCost.Location = New System.Drawing.Point(379, 205)
        Me.ugcpTaskFixCost.Name = "ugcpTaskFixCost"
        Me.ugcpTaskFixCost.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskFixCost.TabIndex = 15
        Me.ugcpTaskFixCost.Text = "Band or column does not exist."
        ' 
        'UltraLabel16
        ' 
        Appearance51.TextHAlignAsString = "Right"
        Appearance51.TextVAlignAsString = "Middle"
        Me.UltraLabel16.Appearance = Appearance51
        Me.UltraLabel16.Location = New System.Drawing.Point(264, 205)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(109, 20)
        Me.UltraLabel16.TabIndex = 58
        Me.UltraLabel16.Tag = "TaskStatusID"
        Me.UltraLabel16.Text = "Fix Cost ($):"
        ' 
        'UltraLabel22
        ' 
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.UltraLabel22.Appearance = Appearance5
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
        Me.ugcpTaskIsFabrication.TabIndex = 14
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
        Me.ugcpTaskDurationHours.TabIndex = 6
        Me.ugcpTaskDurationHours.Text = "Band or column does not exist."
        ' 
        'UltraLabel21
        ' 
        Appearance6.TextHAlignAsString = "Left"
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel21.Appearance = Appearance6
        Me.UltraLabel21.Location = New System.Drawing.Point(715, 127)
        Me.UltraLabel21.Name = "UltraLabel21"
        Me.UltraLabel21.Size = New System.Drawing.Size(44, 20)
        Me.UltraLabel21.TabIndex = 7
        Me.UltraLabel21.Tag = "TaskDuration"
        Me.UltraLabel21.Text = "mins"
        ' 
        'UltraLabel20
        ' 
        Appearance7.TextHAlignAsString = "Left"
        Appearance7.TextVAlignAsString = "Middle"
        Me.UltraLabel20.Appearance = Appearance7
        Me.UltraLabel20.Location = New System.Drawing.Point(455, 127)
        Me.UltraLabel20.Name = "UltraLabel20"
        Me.UltraLabel20.Size = New System.Drawing.Size(44, 20)
        Me.UltraLabel20.TabIndex = 3
        Me.UltraLabel20.Tag = "TaskDuration"
        Me.UltraLabel20.Text = "hrs"
        ' 
        'UltraLabel18
        ' 
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel18.Appearance = Appearance8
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
        Me.ugcpTaskIsInvoiced.TabIndex = 13
        Me.ugcpTaskIsInvoiced.Text = "Band or column does not exist."
        ' 
        'UltraLabel15
        ' 
        Appearance28.TextHAlignAsString = "Right"
        Appearance28.TextVAlignAsString = "Middle"
        Me.UltraLabel15.Appearance = Appearance28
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
        Me.ugcpTaskComment.TabIndex = 16
        Me.ugcpTaskComment.Text = "Band or column does not exist."
        ' 
        'ugcpTaskPercentageComplete1
        ' 
        Me.ugcpTaskPercentageComplete1.ColumnKey = "TaskPercentageComplete"
        Me.ugcpTaskPercentageComplete1.Location = New System.Drawing.Point(121, 179)
        Me.ugcpTaskPercentageComplete1.Name = "ugcpTaskPercentageComplete1"
        Me.ugcpTaskPercentageComplete1.Size = New System.Drawing.Size(120, 20)
        Me.ugcpTaskPercentageComplete1.TabIndex = 11
        Me.ugcpTaskPercentageComplete1.Text = "Band or column does not exist."
        ' 
        'lblTaskPercentageComplete1
        ' 
        Appearance29.TextHAlignAsString = "Right"
        Appearance29.TextVAlignAsString = "Middle"
        Me.lblTaskPercentageComplete1.Appearance = Appearance29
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
        Me.ugcpTaskAssignToID.TabIndex = 8
        Me.ugcpTaskAssignToID.Text = "Band or column does not exist."
        ' 
        'lblTaskAssignToID
        ' 
        Appearance10.TextHAlignAsString = "Right"
        Me.lblTaskAssignToID.Appearance = Appearance10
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
        Me.ugcpTaskNumber.TabIndex = 0
        Me.ugcpTaskNumber.Text = "Band or column does not exist."
        ' 
        'ugcpiTaskID
        ' 
        Me.ugcpiTaskID.ColumnKey = "iTaskID"
        Me.ugcpiTaskID.Location = New System.Drawing.Point(379, 45)
        Me.ugcpiTaskID.Name = "ugcpiTaskID"
        Me.ugcpiTaskID.Size = New System.Drawing.Size(121, 20)
        Me.ugcpiTaskID.TabIndex = 3
        Me.ugcpiTaskID.Text = "Band or column does not exist."
        Me.ugcpiTaskID.Visible = False
        ' 
        'ugcpTaskCompleteDate
        ' 
        Me.ugcpTaskCompleteDate.ColumnKey = "TaskCompleteDate"
        Me.ugcpTaskCompleteDate.Location = New System.Drawing.Point(639, 153)
        Me.ugcpTaskCompleteDate.Name = "ugcpTaskCompleteDate"
    End Sub

End Class
