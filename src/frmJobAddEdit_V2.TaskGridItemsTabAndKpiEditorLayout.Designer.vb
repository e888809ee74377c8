Partial Class frmJobAddEdit_V2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridBand12 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("vwTasks", -1)
        Dim UltraGridColumn61 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("iTaskID")
        Dim UltraGridColumn62 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskDate")
        Dim UltraGridColumn63 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskNumber")
        Dim UltraGridColumn64 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("JobID")
        Dim UltraGridColumn65 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskOrder")
        Dim UltraGridColumn66 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskDescription")
        Dim UltraGridColumn67 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskPriorityID")
        Dim UltraGridColumn68 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskDurationHours")
        Dim UltraGridColumn69 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskDurationMins")
        Dim UltraGridColumn70 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskDuration")
        Dim UltraGridColumn71 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskFixCost")
        Dim UltraGridColumn72 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskAssignToID")
        Dim UltraGridColumn73 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskStartDate")
        Dim UltraGridColumn74 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskCompleteDate")
        Dim UltraGridColumn75 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskPercentageComplete")
        Dim UltraGridColumn76 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskStatusID")
        Dim UltraGridColumn77 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskIsInvoiced")
        Dim UltraGridColumn78 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskIsFabrication")
        Dim UltraGridColumn79 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("TaskComment")
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance61 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.cmbEmployee.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbEmployee.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance14.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance14.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbEmployee.DisplayLayout.GroupByBox.Appearance = Appearance14
        Appearance15.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbEmployee.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance15
        Me.cmbEmployee.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance16.BackColor2 = System.Drawing.SystemColors.Control
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance16.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbEmployee.DisplayLayout.GroupByBox.PromptAppearance = Appearance16
        Me.cmbEmployee.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbEmployee.DisplayLayout.MaxRowScrollRegions = 1
        Appearance17.BackColor = System.Drawing.SystemColors.Window
        Appearance17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbEmployee.DisplayLayout.Override.ActiveCellAppearance = Appearance17
        Appearance18.BackColor = System.Drawing.SystemColors.Highlight
        Appearance18.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbEmployee.DisplayLayout.Override.ActiveRowAppearance = Appearance18
        Me.cmbEmployee.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbEmployee.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Me.cmbEmployee.DisplayLayout.Override.CardAreaAppearance = Appearance19
        Appearance20.BorderColor = System.Drawing.Color.Silver
        Appearance20.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbEmployee.DisplayLayout.Override.CellAppearance = Appearance20
        Me.cmbEmployee.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbEmployee.DisplayLayout.Override.CellPadding = 0
        Appearance21.BackColor = System.Drawing.SystemColors.Control
        Appearance21.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance21.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance21.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance21.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbEmployee.DisplayLayout.Override.GroupByRowAppearance = Appearance21
        Appearance22.TextHAlignAsString = "Left"
        Me.cmbEmployee.DisplayLayout.Override.HeaderAppearance = Appearance22
        Me.cmbEmployee.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbEmployee.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Appearance23.BorderColor = System.Drawing.Color.Silver
        Me.cmbEmployee.DisplayLayout.Override.RowAppearance = Appearance23
        Me.cmbEmployee.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance24.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbEmployee.DisplayLayout.Override.TemplateAddRowAppearance = Appearance24
        Me.cmbEmployee.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbEmployee.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbEmployee.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbEmployee.Location = New System.Drawing.Point(558, 650)
        Me.cmbEmployee.Name = "cmbEmployee"
        Me.cmbEmployee.Size = New System.Drawing.Size(47, 22)
        Me.cmbEmployee.TabIndex = 91
        Me.cmbEmployee.Visible = False
        '
        'cmbPriority
        '
        Me.cmbPriority.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance25.BackColor = System.Drawing.SystemColors.Window
        Appearance25.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbPriority.DisplayLayout.Appearance = Appearance25
        Me.cmbPriority.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbPriority.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance26.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance26.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance26.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance26.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPriority.DisplayLayout.GroupByBox.Appearance = Appearance26
        Appearance27.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPriority.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance27
        Me.cmbPriority.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance28.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance28.BackColor2 = System.Drawing.SystemColors.Control
        Appearance28.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance28.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPriority.DisplayLayout.GroupByBox.PromptAppearance = Appearance28
        Me.cmbPriority.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbPriority.DisplayLayout.MaxRowScrollRegions = 1
        Appearance29.BackColor = System.Drawing.SystemColors.Window
        Appearance29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPriority.DisplayLayout.Override.ActiveCellAppearance = Appearance29
        Appearance30.BackColor = System.Drawing.SystemColors.Highlight
        Appearance30.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbPriority.DisplayLayout.Override.ActiveRowAppearance = Appearance30
        Me.cmbPriority.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbPriority.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance31.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPriority.DisplayLayout.Override.CardAreaAppearance = Appearance31
        Appearance32.BorderColor = System.Drawing.Color.Silver
        Appearance32.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbPriority.DisplayLayout.Override.CellAppearance = Appearance32
        Me.cmbPriority.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbPriority.DisplayLayout.Override.CellPadding = 0
        Appearance33.BackColor = System.Drawing.SystemColors.Control
        Appearance33.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance33.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance33.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance33.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPriority.DisplayLayout.Override.GroupByRowAppearance = Appearance33
        Appearance34.TextHAlignAsString = "Left"
        Me.cmbPriority.DisplayLayout.Override.HeaderAppearance = Appearance34
        Me.cmbPriority.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbPriority.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance35.BackColor = System.Drawing.SystemColors.Window
        Appearance35.BorderColor = System.Drawing.Color.Silver
        Me.cmbPriority.DisplayLayout.Override.RowAppearance = Appearance35
        Me.cmbPriority.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance36.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbPriority.DisplayLayout.Override.TemplateAddRowAppearance = Appearance36
        Me.cmbPriority.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbPriority.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbPriority.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbPriority.Location = New System.Drawing.Point(497, 650)
        Me.cmbPriority.Name = "cmbPriority"
        Me.cmbPriority.Size = New System.Drawing.Size(55, 22)
        Me.cmbPriority.TabIndex = 39
        Me.cmbPriority.Visible = False
        '
        'cmbStatus
        '
        Me.cmbStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance37.BackColor = System.Drawing.SystemColors.Window
        Appearance37.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbStatus.DisplayLayout.Appearance = Appearance37
        Me.cmbStatus.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbStatus.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance38.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance38.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance38.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance38.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbStatus.DisplayLayout.GroupByBox.Appearance = Appearance38
        Appearance39.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbStatus.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance39
        Me.cmbStatus.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance40.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance40.BackColor2 = System.Drawing.SystemColors.Control
        Appearance40.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance40.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbStatus.DisplayLayout.GroupByBox.PromptAppearance = Appearance40
        Me.cmbStatus.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbStatus.DisplayLayout.MaxRowScrollRegions = 1
        Appearance41.BackColor = System.Drawing.SystemColors.Window
        Appearance41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbStatus.DisplayLayout.Override.ActiveCellAppearance = Appearance41
        Appearance42.BackColor = System.Drawing.SystemColors.Highlight
        Appearance42.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbStatus.DisplayLayout.Override.ActiveRowAppearance = Appearance42
        Me.cmbStatus.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbStatus.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance43.BackColor = System.Drawing.SystemColors.Window
        Me.cmbStatus.DisplayLayout.Override.CardAreaAppearance = Appearance43
        Appearance44.BorderColor = System.Drawing.Color.Silver
        Appearance44.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbStatus.DisplayLayout.Override.CellAppearance = Appearance44
        Me.cmbStatus.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbStatus.DisplayLayout.Override.CellPadding = 0
        Appearance45.BackColor = System.Drawing.SystemColors.Control
        Appearance45.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance45.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance45.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance45.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbStatus.DisplayLayout.Override.GroupByRowAppearance = Appearance45
        Appearance46.TextHAlignAsString = "Left"
        Me.cmbStatus.DisplayLayout.Override.HeaderAppearance = Appearance46
        Me.cmbStatus.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbStatus.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance47.BackColor = System.Drawing.SystemColors.Window
        Appearance47.BorderColor = System.Drawing.Color.Silver
        Me.cmbStatus.DisplayLayout.Override.RowAppearance = Appearance47
        Me.cmbStatus.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance48.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbStatus.DisplayLayout.Override.TemplateAddRowAppearance = Appearance48
        Me.cmbStatus.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbStatus.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbStatus.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbStatus.Location = New System.Drawing.Point(428, 650)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(63, 22)
        Me.cmbStatus.TabIndex = 38
        Me.cmbStatus.Visible = False
        '
        'dgTasks
        '
        Me.dgTasks.DataMember = "vwTasks"
        Me.dgTasks.DataSource = Me.DsTasksBindingSource
        Me.dgTasks.DisplayLayout.AddNewBox.Hidden = False
        Appearance49.BackColor = System.Drawing.SystemColors.Window
        Appearance49.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgTasks.DisplayLayout.Appearance = Appearance49
        Me.dgTasks.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn61.Header.VisiblePosition = 0
        UltraGridColumn61.Width = 70
        UltraGridColumn62.Header.VisiblePosition = 1
        UltraGridColumn62.Width = 41
        UltraGridColumn63.Header.VisiblePosition = 2
        UltraGridColumn63.Width = 42
        UltraGridColumn64.Header.VisiblePosition = 3
        UltraGridColumn64.Width = 37
        UltraGridColumn65.Header.VisiblePosition = 4
        UltraGridColumn65.Width = 36
        UltraGridColumn66.Header.VisiblePosition = 5
        UltraGridColumn66.Width = 44
        UltraGridColumn67.Header.VisiblePosition = 6
        UltraGridColumn67.Width = 91
        UltraGridColumn68.Header.VisiblePosition = 7
        UltraGridColumn68.Width = 44
        UltraGridColumn69.Header.VisiblePosition = 8
        UltraGridColumn69.Width = 48
        UltraGridColumn70.Header.VisiblePosition = 9
        UltraGridColumn70.Width = 39
        UltraGridColumn71.Header.VisiblePosition = 10
        UltraGridColumn72.Header.VisiblePosition = 11
        UltraGridColumn72.Width = 38
        UltraGridColumn73.Header.VisiblePosition = 12
        UltraGridColumn73.Width = 41
        UltraGridColumn74.Header.VisiblePosition = 13
        UltraGridColumn74.Width = 44
        UltraGridColumn75.Header.VisiblePosition = 14
        UltraGridColumn75.Width = 55
        UltraGridColumn76.Header.VisiblePosition = 15
        UltraGridColumn76.Width = 88
        UltraGridColumn77.Header.VisiblePosition = 16
        UltraGridColumn77.Width = 34
        UltraGridColumn78.Header.VisiblePosition = 17
        UltraGridColumn78.Width = 106
        UltraGridColumn79.Header.VisiblePosition = 18
        UltraGridColumn79.Width = 34
        UltraGridBand12.Columns.AddRange(New Object() {UltraGridColumn61, UltraGridColumn62, UltraGridColumn63, UltraGridColumn64, UltraGridColumn65, UltraGridColumn66, UltraGridColumn67, UltraGridColumn68, UltraGridColumn69, UltraGridColumn70, UltraGridColumn71, UltraGridColumn72, UltraGridColumn73, UltraGridColumn74, UltraGridColumn75, UltraGridColumn76, UltraGridColumn77, UltraGridColumn78, UltraGridColumn79})
        Me.dgTasks.DisplayLayout.BandsSerializer.Add(UltraGridBand12)
        Me.dgTasks.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgTasks.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance50.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance50.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance50.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance50.BorderColor = System.Drawing.SystemColors.Window
        Me.dgTasks.DisplayLayout.GroupByBox.Appearance = Appearance50
        Appearance51.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgTasks.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance51
        Me.dgTasks.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance52.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance52.BackColor2 = System.Drawing.SystemColors.Control
        Appearance52.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance52.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgTasks.DisplayLayout.GroupByBox.PromptAppearance = Appearance52
        Me.dgTasks.DisplayLayout.MaxColScrollRegions = 1
        Me.dgTasks.DisplayLayout.MaxRowScrollRegions = 1
        Appearance53.BackColor = System.Drawing.SystemColors.Window
        Appearance53.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgTasks.DisplayLayout.Override.ActiveCellAppearance = Appearance53
        Appearance54.BackColor = System.Drawing.SystemColors.Window
        Me.dgTasks.DisplayLayout.Override.ActiveRowAppearance = Appearance54
        Me.dgTasks.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        Me.dgTasks.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgTasks.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.dgTasks.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgTasks.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance55.BackColor = System.Drawing.SystemColors.Window
        Me.dgTasks.DisplayLayout.Override.CardAreaAppearance = Appearance55
        Appearance56.BorderColor = System.Drawing.Color.Silver
        Appearance56.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgTasks.DisplayLayout.Override.CellAppearance = Appearance56
        Me.dgTasks.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dgTasks.DisplayLayout.Override.CellPadding = 0
        Appearance57.BackColor = System.Drawing.SystemColors.Control
        Appearance57.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance57.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance57.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance57.BorderColor = System.Drawing.SystemColors.Window
        Me.dgTasks.DisplayLayout.Override.GroupByRowAppearance = Appearance57
        Appearance58.ForeColor = System.Drawing.Color.Red
        Appearance58.TextHAlignAsString = "Left"
        Me.dgTasks.DisplayLayout.Override.HeaderAppearance = Appearance58
        Me.dgTasks.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgTasks.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance59.BackColor = System.Drawing.SystemColors.Window
        Appearance59.BorderColor = System.Drawing.Color.Silver
        Me.dgTasks.DisplayLayout.Override.RowAppearance = Appearance59
        Me.dgTasks.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        Me.dgTasks.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.dgTasks.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree
        Appearance60.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgTasks.DisplayLayout.Override.TemplateAddRowAppearance = Appearance60
        Me.dgTasks.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgTasks.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgTasks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgTasks.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgTasks.Location = New System.Drawing.Point(0, 0)
        Me.dgTasks.Name = "dgTasks"
        Me.dgTasks.Size = New System.Drawing.Size(953, 679)
        Me.dgTasks.TabIndex = 37
        Me.dgTasks.Text = "UltraGrid1"
        '
        'DsTasksBindingSource
        '
        Me.DsTasksBindingSource.DataSource = Me.DsTasks
        Me.DsTasksBindingSource.Position = 0
        '
        'DsTasks
        '
        Me.DsTasks.DataSetName = "dsTasks"
        Me.DsTasks.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.UltraGroupBox2)
        Me.UltraTabPageControl2.Enabled = False
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(953, 679)
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.Controls.Add(Me.Label3)
        Me.UltraGroupBox2.Controls.Add(Me.dg)
        Me.UltraGroupBox2.Controls.Add(Me.gridNav)
        Me.UltraGroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(953, 679)
        Me.UltraGroupBox2.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(706, 660)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(237, 16)
        Me.Label3.TabIndex = 91
        Me.Label3.Text = "Copy - CNTRL+C     Return - CNTRL+R"
        '
        'dg
        '
        Appearance61.BackColor = System.Drawing.SystemColors.Window
        Appearance61.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dg.DisplayLayout.Appearance = Appearance61
        Me.dg.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dg.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dg.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance62.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance62.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance62.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance62.BorderColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.GroupByBox.Appearance = Appearance62
        Appearance63.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dg.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance63
        Me.dg.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance64.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance64.BackColor2 = System.Drawing.SystemColors.Control
        Appearance64.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance64.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dg.DisplayLayout.GroupByBox.PromptAppearance = Appearance64
        Me.dg.DisplayLayout.MaxColScrollRegions = 1
        Me.dg.DisplayLayout.MaxRowScrollRegions = 1
        Appearance65.BackColor = System.Drawing.SystemColors.Window
        Appearance65.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dg.DisplayLayout.Override.ActiveCellAppearance = Appearance65
        Appearance66.BackColor = System.Drawing.SystemColors.Highlight
        Appearance66.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dg.DisplayLayout.Override.ActiveRowAppearance = Appearance66
        Me.dg.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dg.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dg.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.dg.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dg.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance67.BackColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.Override.CardAreaAppearance = Appearance67
        Appearance68.BorderColor = System.Drawing.Color.Silver
        Appearance68.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dg.DisplayLayout.Override.CellAppearance = Appearance68
        Me.dg.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dg.DisplayLayout.Override.CellPadding = 0
        Appearance69.BackColor = System.Drawing.SystemColors.Control
        Appearance69.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance69.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance69.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance69.BorderColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.Override.GroupByRowAppearance = Appearance69
        Appearance70.ForeColor = System.Drawing.Color.Red
        Appearance70.TextHAlignAsString = "Left"
        Me.dg.DisplayLayout.Override.HeaderAppearance = Appearance70
        Me.dg.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dg.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance71.BackColor = System.Drawing.SystemColors.Window
        Appearance71.BorderColor = System.Drawing.Color.Silver
        Me.dg.DisplayLayout.Override.RowAppearance = Appearance71
        Me.dg.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        Me.dg.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance72.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dg.DisplayLayout.Override.TemplateAddRowAppearance = Appearance72
        Me.dg.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dg.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dg.Location = New System.Drawing.Point(3, 3)
        Me.dg.Name = "dg"
        Me.dg.Size = New System.Drawing.Size(947, 638)
        Me.dg.TabIndex = 2
        Me.dg.Text = "UltraGrid1"
        '
        'gridNav
        '
        Me.gridNav.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gridNav.Location = New System.Drawing.Point(3, 641)
        Me.gridNav.MyGrid = Nothing
        Me.gridNav.Name = "gridNav"
        Me.gridNav.Size = New System.Drawing.Size(947, 35)
        Me.gridNav.TabIndex = 35
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.dgEditKPI)
        Me.UltraTabPageControl4.Controls.Add(Me.cmbContact)
        Me.UltraTabPageControl4.Controls.Add(Me.dgKPI)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(953, 679)
        '
        'dgEditKPI
        '
        Me.dgEditKPI.AutoScroll = True
        Me.dgEditKPI.BandHierarchyLevel = 0
        Me.dgEditKPI.BandKey = "iJobKPI"
        Me.dgEditKPI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgEditKPI.Controls.Add(Me.GroupBox3)
        Me.dgEditKPI.DialogSettings.AcceptButton = Me.btnTemplateOk1
        Me.dgEditKPI.DialogSettings.CancelButton = Me.btnTemplateCancel1
        Me.dgEditKPI.Location = New System.Drawing.Point(264, 90)
        Me.dgEditKPI.Name = "dgEditKPI"
        Me.dgEditKPI.Size = New System.Drawing.Size(661, 230)
        Me.dgEditKPI.TabIndex = 93
        Me.dgEditKPI.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblJobKPIOrder)
        Me.GroupBox3.Controls.Add(Me.ugcpJobKPIOrder)
        Me.GroupBox3.Controls.Add(Me.ugcpJobKPIIsActive)
        Me.GroupBox3.Controls.Add(Me.btnTemplateOk1)
        Me.GroupBox3.Controls.Add(Me.ugcpJobKPIID)
        Me.GroupBox3.Controls.Add(Me.btnTemplateCancel1)
        Me.GroupBox3.Controls.Add(Me.lblJobKPIIsActive)
        Me.GroupBox3.Controls.Add(Me.ugcpJobKPILastCheckDate)
        Me.GroupBox3.Controls.Add(Me.ugcpJobKPIDate)
        Me.GroupBox3.Controls.Add(Me.lblJobKPILastCheckDate)
        Me.GroupBox3.Controls.Add(Me.lblJobKPIDescription)
        Me.GroupBox3.Controls.Add(Me.ugcpJobKPIStartDate)
        Me.GroupBox3.Controls.Add(Me.ugcpJobKPIDescription)
        Me.GroupBox3.Controls.Add(Me.lblJobKPIStartDate)
        Me.GroupBox3.Controls.Add(Me.lblContactID)
        Me.GroupBox3.Controls.Add(Me.ugcpJobKPICompletePercentage)
        Me.GroupBox3.Controls.Add(Me.ugcpContactID)
        Me.GroupBox3.Controls.Add(Me.lblJobKPICompletePercentage)
        Me.GroupBox3.Controls.Add(Me.ugcpJobKPIDurationPercentage)
        Me.GroupBox3.Controls.Add(Me.ugcpJobID1)
        Me.GroupBox3.Controls.Add(Me.lblJobKPIDurationPercentage)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(648, 217)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "KPI"
        '
        'lblJobKPIOrder
        '
        Me.lblJobKPIOrder.Location = New System.Drawing.Point(382, 65)
        Me.lblJobKPIOrder.Name = "lblJobKPIOrder"
        Me.lblJobKPIOrder.Size = New System.Drawing.Size(100, 20)
        Me.lblJobKPIOrder.TabIndex = 20
        Me.lblJobKPIOrder.Tag = "JobKPIOrder"
        Me.lblJobKPIOrder.Text = "Order:"
        '
        'ugcpJobKPIOrder
        '
        Me.ugcpJobKPIOrder.ColumnKey = "JobKPIOrder"
        Me.ugcpJobKPIOrder.Location = New System.Drawing.Point(488, 65)
        Me.ugcpJobKPIOrder.Name = "ugcpJobKPIOrder"
        Me.ugcpJobKPIOrder.Size = New System.Drawing.Size(120, 20)
        Me.ugcpJobKPIOrder.TabIndex = 2
        Me.ugcpJobKPIOrder.Text = "Band or column does not exist."
        '
        'ugcpJobKPIIsActive
        '
        Me.ugcpJobKPIIsActive.ColumnKey = "JobKPIIsActive"
        Me.ugcpJobKPIIsActive.Location = New System.Drawing.Point(156, 143)
        Me.ugcpJobKPIIsActive.Name = "ugcpJobKPIIsActive"
        Me.ugcpJobKPIIsActive.Size = New System.Drawing.Size(120, 20)
        Me.ugcpJobKPIIsActive.TabIndex = 7
        Me.ugcpJobKPIIsActive.Text = "Band or column does not exist."
        '
        'btnTemplateOk1
        '
        Me.btnTemplateOk1.Location = New System.Drawing.Point(362, 169)
        Me.btnTemplateOk1.Name = "btnTemplateOk1"
        Me.btnTemplateOk1.Size = New System.Drawing.Size(120, 30)
        Me.btnTemplateOk1.TabIndex = 8
        Me.btnTemplateOk1.Text = "&OK"
        '
        'ugcpJobKPIID
        '
        Me.ugcpJobKPIID.ColumnKey = "JobKPIID"
        Me.ugcpJobKPIID.Location = New System.Drawing.Point(55, 169)
        Me.ugcpJobKPIID.Name = "ugcpJobKPIID"
        Me.ugcpJobKPIID.Size = New System.Drawing.Size(65, 20)
        Me.ugcpJobKPIID.TabIndex = 1
        Me.ugcpJobKPIID.Text = "Band or column does not exist."
        Me.ugcpJobKPIID.Visible = False
        '
        'btnTemplateCancel1
        '
        Me.btnTemplateCancel1.Location = New System.Drawing.Point(488, 169)
        Me.btnTemplateCancel1.Name = "btnTemplateCancel1"
        Me.btnTemplateCancel1.Size = New System.Drawing.Size(120, 30)
        Me.btnTemplateCancel1.TabIndex = 9
        Me.btnTemplateCancel1.Text = "&Cancel"
        '
        'lblJobKPIIsActive
        '
        Me.lblJobKPIIsActive.Location = New System.Drawing.Point(51, 143)
        Me.lblJobKPIIsActive.Name = "lblJobKPIIsActive"
        Me.lblJobKPIIsActive.Size = New System.Drawing.Size(100, 20)
        Me.lblJobKPIIsActive.TabIndex = 18
        Me.lblJobKPIIsActive.Tag = "JobKPIIsActive"
        Me.lblJobKPIIsActive.Text = "Is Active:"
        '
        'ugcpJobKPILastCheckDate
        '
        Me.ugcpJobKPILastCheckDate.ColumnKey = "JobKPILastCheckDate"
        Me.ugcpJobKPILastCheckDate.Location = New System.Drawing.Point(488, 117)
        Me.ugcpJobKPILastCheckDate.Name = "ugcpJobKPILastCheckDate"
        Me.ugcpJobKPILastCheckDate.Size = New System.Drawing.Size(120, 20)
        Me.ugcpJobKPILastCheckDate.TabIndex = 6
        Me.ugcpJobKPILastCheckDate.Text = "Band or column does not exist."
        '
        'ugcpJobKPIDate
        '
        Me.ugcpJobKPIDate.ColumnKey = "JobKPIDate"
        Me.ugcpJobKPIDate.Location = New System.Drawing.Point(126, 169)
        Me.ugcpJobKPIDate.Name = "ugcpJobKPIDate"
        Me.ugcpJobKPIDate.Size = New System.Drawing.Size(77, 20)
        Me.ugcpJobKPIDate.TabIndex = 3
        Me.ugcpJobKPIDate.Text = "Band or column does not exist."
        Me.ugcpJobKPIDate.Visible = False
        '
        'lblJobKPILastCheckDate
        '
        Me.lblJobKPILastCheckDate.Location = New System.Drawing.Point(383, 117)
        Me.lblJobKPILastCheckDate.Name = "lblJobKPILastCheckDate"
        Me.lblJobKPILastCheckDate.Size = New System.Drawing.Size(100, 20)
        Me.lblJobKPILastCheckDate.TabIndex = 16
        Me.lblJobKPILastCheckDate.Tag = "JobKPILastCheckDate"
        Me.lblJobKPILastCheckDate.Text = "Last Check Date:"
        '
        'lblJobKPIDescription
        '
        Me.lblJobKPIDescription.Location = New System.Drawing.Point(51, 39)
        Me.lblJobKPIDescription.Name = "lblJobKPIDescription"
        Me.lblJobKPIDescription.Size = New System.Drawing.Size(100, 20)
        Me.lblJobKPIDescription.TabIndex = 4
        Me.lblJobKPIDescription.Tag = "JobKPIDescription"
        Me.lblJobKPIDescription.Text = "Description:"
        '
        'ugcpJobKPIStartDate
        '
        Me.ugcpJobKPIStartDate.ColumnKey = "JobKPIStartDate"
        Me.ugcpJobKPIStartDate.Location = New System.Drawing.Point(156, 117)
        Me.ugcpJobKPIStartDate.Name = "ugcpJobKPIStartDate"
        Me.ugcpJobKPIStartDate.Size = New System.Drawing.Size(120, 20)
        Me.ugcpJobKPIStartDate.TabIndex = 5
        Me.ugcpJobKPIStartDate.Text = "Band or column does not exist."
        '
        'ugcpJobKPIDescription
        '
        Me.ugcpJobKPIDescription.ColumnKey = "JobKPIDescription"
        Me.ugcpJobKPIDescription.Location = New System.Drawing.Point(156, 39)
        Me.ugcpJobKPIDescription.Name = "ugcpJobKPIDescription"
    End Sub

End Class
