Partial Class frmJobAddEdit_V2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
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
        Dim UltraGridBand7 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("vwRecertification", -1)
        Dim UltraGridColumn8 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationDate")
        Dim UltraGridColumn9 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ContactFirstName")
        Dim UltraGridColumn10 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ContactLastName")
        Dim UltraGridColumn11 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemNo")
        Dim UltraGridColumn12 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemDescription")
        Dim UltraGridColumn13 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SerialNumber")
        Dim UltraGridColumn15 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationConnectionToStructure")
        Dim UltraGridColumn16 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationCondition")
        Dim UltraGridColumn17 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationLayoutQuality")
        Dim UltraGridColumn18 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationSignage")
        Dim UltraGridColumn19 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationLongitutde")
        Dim UltraGridColumn20 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationLatitude")
        Dim UltraGridColumn21 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationID")
        Dim UltraGridColumn23 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("JobNo")
        Dim UltraGridColumn24 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("JobDescription")
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BudgetTotal")
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BudgetTravel")
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BudgetOnsite")
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ActualTotal")
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ActualTravel")
        Dim UltraGridColumn25 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ActualOnsite")
        Dim UltraGridColumn22 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("JobID")
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraTab21 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab23 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab22 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab24 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab25 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab
        Me.ugcpJobKPIDescription.Size = New System.Drawing.Size(452, 20)
        Me.ugcpJobKPIDescription.TabIndex = 0
        Me.ugcpJobKPIDescription.Text = "Band or column does not exist."
        Me.lblJobKPIStartDate.Location = New System.Drawing.Point(51, 117)
        Me.lblJobKPIStartDate.Name = "lblJobKPIStartDate"
        Me.lblJobKPIStartDate.Size = New System.Drawing.Size(100, 20)
        Me.lblJobKPIStartDate.TabIndex = 14
        Me.lblJobKPIStartDate.Tag = "JobKPIStartDate"
        Me.lblJobKPIStartDate.Text = "Start Date:"
        Me.lblContactID.Location = New System.Drawing.Point(51, 65)
        Me.lblContactID.Name = "lblContactID"
        Me.lblContactID.Size = New System.Drawing.Size(100, 20)
        Me.lblContactID.TabIndex = 6
        Me.lblContactID.Tag = "ContactID"
        Me.lblContactID.Text = "Contact:"
        Me.ugcpJobKPICompletePercentage.ColumnKey = "JobKPICompletePercentage"
        Me.ugcpJobKPICompletePercentage.Location = New System.Drawing.Point(488, 91)
        Me.ugcpJobKPICompletePercentage.Name = "ugcpJobKPICompletePercentage"
        Me.ugcpJobKPICompletePercentage.Size = New System.Drawing.Size(120, 20)
        Me.ugcpJobKPICompletePercentage.TabIndex = 4
        Me.ugcpJobKPICompletePercentage.Text = "Band or column does not exist."
        Me.ugcpContactID.ColumnKey = "ContactID"
        Me.ugcpContactID.Location = New System.Drawing.Point(156, 65)
        Me.ugcpContactID.Name = "ugcpContactID"
        Me.ugcpContactID.Size = New System.Drawing.Size(120, 20)
        Me.ugcpContactID.TabIndex = 1
        Me.ugcpContactID.Text = "Band or column does not exist."
        Me.lblJobKPICompletePercentage.Location = New System.Drawing.Point(383, 91)
        Me.lblJobKPICompletePercentage.Name = "lblJobKPICompletePercentage"
        Me.lblJobKPICompletePercentage.Size = New System.Drawing.Size(100, 20)
        Me.lblJobKPICompletePercentage.TabIndex = 12
        Me.lblJobKPICompletePercentage.Tag = "JobKPICompletePercentage"
        Me.lblJobKPICompletePercentage.Text = "Complete (%):"
        Me.ugcpJobKPIDurationPercentage.ColumnKey = "JobKPIDurationPercentage"
        Me.ugcpJobKPIDurationPercentage.Location = New System.Drawing.Point(156, 91)
        Me.ugcpJobKPIDurationPercentage.Name = "ugcpJobKPIDurationPercentage"
        Me.ugcpJobKPIDurationPercentage.Size = New System.Drawing.Size(120, 20)
        Me.ugcpJobKPIDurationPercentage.TabIndex = 3
        Me.ugcpJobKPIDurationPercentage.Text = "Band or column does not exist."
        Me.ugcpJobID1.ColumnKey = "JobID"
        Me.ugcpJobID1.Location = New System.Drawing.Point(211, 169)
        Me.ugcpJobID1.Name = "ugcpJobID1"
        Me.ugcpJobID1.Size = New System.Drawing.Size(65, 20)
        Me.ugcpJobID1.TabIndex = 9
        Me.ugcpJobID1.Text = "Band or column does not exist."
        Me.ugcpJobID1.Visible = False
        Me.lblJobKPIDurationPercentage.Location = New System.Drawing.Point(51, 91)
        Me.lblJobKPIDurationPercentage.Name = "lblJobKPIDurationPercentage"
        Me.lblJobKPIDurationPercentage.Size = New System.Drawing.Size(100, 20)
        Me.lblJobKPIDurationPercentage.TabIndex = 10
        Me.lblJobKPIDurationPercentage.Tag = "JobKPIDurationPercentage"
        Me.lblJobKPIDurationPercentage.Text = "Duration (%):"
        '
        'cmbContact
        '
        Me.cmbContact.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Appearance13.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbContact.DisplayLayout.Appearance = Appearance13
        Me.cmbContact.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbContact.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance14.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance14.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbContact.DisplayLayout.GroupByBox.Appearance = Appearance14
        Appearance15.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbContact.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance15
        Me.cmbContact.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance16.BackColor2 = System.Drawing.SystemColors.Control
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance16.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbContact.DisplayLayout.GroupByBox.PromptAppearance = Appearance16
        Me.cmbContact.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbContact.DisplayLayout.MaxRowScrollRegions = 1
        Appearance17.BackColor = System.Drawing.SystemColors.Window
        Appearance17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbContact.DisplayLayout.Override.ActiveCellAppearance = Appearance17
        Appearance18.BackColor = System.Drawing.SystemColors.Highlight
        Appearance18.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbContact.DisplayLayout.Override.ActiveRowAppearance = Appearance18
        Me.cmbContact.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbContact.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Me.cmbContact.DisplayLayout.Override.CardAreaAppearance = Appearance19
        Appearance20.BorderColor = System.Drawing.Color.Silver
        Appearance20.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbContact.DisplayLayout.Override.CellAppearance = Appearance20
        Me.cmbContact.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbContact.DisplayLayout.Override.CellPadding = 0
        Appearance21.BackColor = System.Drawing.SystemColors.Control
        Appearance21.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance21.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance21.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance21.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbContact.DisplayLayout.Override.GroupByRowAppearance = Appearance21
        Appearance22.TextHAlignAsString = "Left"
        Me.cmbContact.DisplayLayout.Override.HeaderAppearance = Appearance22
        Me.cmbContact.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbContact.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Appearance23.BorderColor = System.Drawing.Color.Silver
        Me.cmbContact.DisplayLayout.Override.RowAppearance = Appearance23
        Me.cmbContact.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance24.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbContact.DisplayLayout.Override.TemplateAddRowAppearance = Appearance24
        Me.cmbContact.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbContact.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbContact.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbContact.Location = New System.Drawing.Point(912, 653)
        Me.cmbContact.Name = "cmbContact"
        Me.cmbContact.Size = New System.Drawing.Size(100, 22)
        Me.cmbContact.TabIndex = 92
        Me.cmbContact.Visible = False
        '
        'dgKPI
        '
        Me.dgKPI.DataSource = Me.ClsDsiJobKPI1
        Me.dgKPI.DisplayLayout.AddNewBox.Hidden = False
        Appearance25.BackColor = System.Drawing.SystemColors.Window
        Appearance25.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgKPI.DisplayLayout.Appearance = Appearance25
        Me.dgKPI.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dgKPI.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgKPI.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance26.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance26.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance26.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance26.BorderColor = System.Drawing.SystemColors.Window
        Me.dgKPI.DisplayLayout.GroupByBox.Appearance = Appearance26
        Appearance27.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgKPI.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance27
        Me.dgKPI.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance28.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance28.BackColor2 = System.Drawing.SystemColors.Control
        Appearance28.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance28.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgKPI.DisplayLayout.GroupByBox.PromptAppearance = Appearance28
        Me.dgKPI.DisplayLayout.MaxColScrollRegions = 1
        Me.dgKPI.DisplayLayout.MaxRowScrollRegions = 1
        Appearance29.BackColor = System.Drawing.SystemColors.Window
        Appearance29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgKPI.DisplayLayout.Override.ActiveCellAppearance = Appearance29
        Appearance30.BackColor = System.Drawing.SystemColors.Highlight
        Appearance30.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgKPI.DisplayLayout.Override.ActiveRowAppearance = Appearance30
        Me.dgKPI.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        Me.dgKPI.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
        Me.dgKPI.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.dgKPI.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgKPI.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance31.BackColor = System.Drawing.SystemColors.Window
        Me.dgKPI.DisplayLayout.Override.CardAreaAppearance = Appearance31
        Appearance32.BorderColor = System.Drawing.Color.Silver
        Appearance32.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgKPI.DisplayLayout.Override.CellAppearance = Appearance32
        Me.dgKPI.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dgKPI.DisplayLayout.Override.CellPadding = 0
        Appearance33.BackColor = System.Drawing.SystemColors.Control
        Appearance33.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance33.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance33.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance33.BorderColor = System.Drawing.SystemColors.Window
        Me.dgKPI.DisplayLayout.Override.GroupByRowAppearance = Appearance33
        Appearance34.ForeColor = System.Drawing.Color.Red
        Appearance34.TextHAlignAsString = "Left"
        Me.dgKPI.DisplayLayout.Override.HeaderAppearance = Appearance34
        Me.dgKPI.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgKPI.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance35.BackColor = System.Drawing.SystemColors.Window
        Appearance35.BorderColor = System.Drawing.Color.Silver
        Me.dgKPI.DisplayLayout.Override.RowAppearance = Appearance35
        Me.dgKPI.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        Me.dgKPI.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance36.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgKPI.DisplayLayout.Override.TemplateAddRowAppearance = Appearance36
        Me.dgKPI.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgKPI.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgKPI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgKPI.Location = New System.Drawing.Point(0, 0)
        Me.dgKPI.Name = "dgKPI"
        Me.dgKPI.Size = New System.Drawing.Size(953, 679)
        Me.dgKPI.TabIndex = 3
        Me.dgKPI.Text = "UltraGrid1"
        '
        'ClsDsiJobKPI1
        '
        Me.ClsDsiJobKPI1.DataSetName = "iJobKPI"
        Me.ClsDsiJobKPI1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'UltraTabPageControl6
        '
        Me.UltraTabPageControl6.Controls.Add(Me.SplitContainer2)
        Me.UltraTabPageControl6.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl6.Name = "UltraTabPageControl6"
        Me.UltraTabPageControl6.Size = New System.Drawing.Size(953, 679)
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnSearch)
        Me.SplitContainer2.Panel1.Controls.Add(Me.UltraLabel25)
        Me.SplitContainer2.Panel1.Controls.Add(Me.UltraLabel24)
        Me.SplitContainer2.Panel1.Controls.Add(Me.txtRecertificationSerialNumber)
        Me.SplitContainer2.Panel1.Controls.Add(Me.dtRecertificationEnd)
        Me.SplitContainer2.Panel1.Controls.Add(Me.UltraLabel23)
        Me.SplitContainer2.Panel1.Controls.Add(Me.dtRecertificationStart)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.dgRecertificationEdit)
        Me.SplitContainer2.Panel2.Controls.Add(Me.dgRecertification)
        Me.SplitContainer2.Size = New System.Drawing.Size(953, 679)
        Me.SplitContainer2.SplitterDistance = 59
        Me.SplitContainer2.TabIndex = 0
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(853, 16)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(93, 23)
        Me.btnSearch.TabIndex = 87
        Me.btnSearch.Text = "Search"
        '
        'UltraLabel25
        '
        Appearance37.ForeColor = System.Drawing.Color.Black
        Appearance37.TextHAlignAsString = "Right"
        Appearance37.TextVAlignAsString = "Middle"
        Me.UltraLabel25.Appearance = Appearance37
        Me.UltraLabel25.Location = New System.Drawing.Point(553, 17)
        Me.UltraLabel25.Name = "UltraLabel25"
        Me.UltraLabel25.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel25.TabIndex = 58
        Me.UltraLabel25.Text = "End :"
        '
        'UltraLabel24
        '
        Appearance38.ForeColor = System.Drawing.Color.Black
        Appearance38.TextHAlignAsString = "Right"
        Appearance38.TextVAlignAsString = "Middle"
        Me.UltraLabel24.Appearance = Appearance38
        Me.UltraLabel24.Location = New System.Drawing.Point(19, 17)
        Me.UltraLabel24.Name = "UltraLabel24"
        Me.UltraLabel24.Size = New System.Drawing.Size(89, 23)
        Me.UltraLabel24.TabIndex = 57
        Me.UltraLabel24.Text = "Serial Number:"
        '
        'txtRecertificationSerialNumber
        '
        Me.txtRecertificationSerialNumber.Location = New System.Drawing.Point(114, 18)
        Me.txtRecertificationSerialNumber.Name = "txtRecertificationSerialNumber"
        Me.txtRecertificationSerialNumber.Size = New System.Drawing.Size(183, 21)
        Me.txtRecertificationSerialNumber.TabIndex = 56
        '
        'dtRecertificationEnd
        '
        Me.dtRecertificationEnd.DateTime = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dtRecertificationEnd.Location = New System.Drawing.Point(627, 18)
        Me.dtRecertificationEnd.Name = "dtRecertificationEnd"
        Me.dtRecertificationEnd.Size = New System.Drawing.Size(95, 21)
        Me.dtRecertificationEnd.TabIndex = 55
        Me.dtRecertificationEnd.Value = Nothing
        '
        'UltraLabel23
        '
        Appearance39.ForeColor = System.Drawing.Color.Black
        Appearance39.TextHAlignAsString = "Right"
        Appearance39.TextVAlignAsString = "Middle"
        Me.UltraLabel23.Appearance = Appearance39
        Me.UltraLabel23.Location = New System.Drawing.Point(360, 17)
        Me.UltraLabel23.Name = "UltraLabel23"
        Me.UltraLabel23.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel23.TabIndex = 54
        Me.UltraLabel23.Text = "Start :"
        '
        'dtRecertificationStart
        '
        Me.dtRecertificationStart.DateTime = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dtRecertificationStart.Location = New System.Drawing.Point(434, 18)
        Me.dtRecertificationStart.Name = "dtRecertificationStart"
        Me.dtRecertificationStart.Size = New System.Drawing.Size(95, 21)
        Me.dtRecertificationStart.TabIndex = 53
        Me.dtRecertificationStart.Value = Nothing
        '
        'dgRecertification
        '
        Me.dgRecertification.DataMember = "vwRecertification"
        Me.dgRecertification.DataSource = Me.DsRecertificationBindingSource
        Appearance40.BackColor = System.Drawing.SystemColors.Window
        Appearance40.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgRecertification.DisplayLayout.Appearance = Appearance40
        UltraGridColumn8.Header.VisiblePosition = 0
        UltraGridColumn9.Header.VisiblePosition = 1
        UltraGridColumn10.Header.VisiblePosition = 2
        UltraGridColumn11.Header.VisiblePosition = 3
        UltraGridColumn12.Header.VisiblePosition = 4
        UltraGridColumn13.Header.VisiblePosition = 5
        UltraGridColumn15.Header.VisiblePosition = 6
        UltraGridColumn16.Header.VisiblePosition = 7
        UltraGridColumn17.Header.VisiblePosition = 8
        UltraGridColumn18.Header.VisiblePosition = 9
        UltraGridColumn19.Header.VisiblePosition = 10
        UltraGridColumn20.Header.VisiblePosition = 11
        UltraGridColumn21.Header.VisiblePosition = 12
        UltraGridColumn23.Header.VisiblePosition = 14
        UltraGridColumn24.Header.VisiblePosition = 15
        UltraGridColumn1.Header.VisiblePosition = 16
        UltraGridColumn2.Header.VisiblePosition = 17
        UltraGridColumn3.Header.VisiblePosition = 18
        UltraGridColumn4.Header.VisiblePosition = 19
        UltraGridColumn5.Header.VisiblePosition = 20
        UltraGridColumn25.Header.VisiblePosition = 21
        UltraGridColumn22.Header.VisiblePosition = 13
        UltraGridBand7.Columns.AddRange(New Object() {UltraGridColumn8, UltraGridColumn9, UltraGridColumn10, UltraGridColumn11, UltraGridColumn12, UltraGridColumn13, UltraGridColumn15, UltraGridColumn16, UltraGridColumn17, UltraGridColumn18, UltraGridColumn19, UltraGridColumn20, UltraGridColumn21, UltraGridColumn23, UltraGridColumn24, UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4, UltraGridColumn5, UltraGridColumn25, UltraGridColumn22})
        UltraGridBand7.RowEditTemplate = Me.dgRecertificationEdit
        Me.dgRecertification.DisplayLayout.BandsSerializer.Add(UltraGridBand7)
        Me.dgRecertification.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgRecertification.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance41.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance41.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance41.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance41.BorderColor = System.Drawing.SystemColors.Window
        Me.dgRecertification.DisplayLayout.GroupByBox.Appearance = Appearance41
        Appearance42.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgRecertification.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance42
        Me.dgRecertification.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance43.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance43.BackColor2 = System.Drawing.SystemColors.Control
        Appearance43.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance43.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgRecertification.DisplayLayout.GroupByBox.PromptAppearance = Appearance43
        Me.dgRecertification.DisplayLayout.MaxColScrollRegions = 1
        Me.dgRecertification.DisplayLayout.MaxRowScrollRegions = 1
        Appearance44.BackColor = System.Drawing.SystemColors.Window
        Appearance44.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgRecertification.DisplayLayout.Override.ActiveCellAppearance = Appearance44
        Appearance45.BackColor = System.Drawing.SystemColors.Window
        Appearance45.ForeColor = System.Drawing.Color.Black
        Me.dgRecertification.DisplayLayout.Override.ActiveRowAppearance = Appearance45
        Me.dgRecertification.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dgRecertification.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgRecertification.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgRecertification.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgRecertification.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance46.BackColor = System.Drawing.SystemColors.Window
        Me.dgRecertification.DisplayLayout.Override.CardAreaAppearance = Appearance46
        Appearance47.BorderColor = System.Drawing.Color.Silver
        Appearance47.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgRecertification.DisplayLayout.Override.CellAppearance = Appearance47
        Me.dgRecertification.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dgRecertification.DisplayLayout.Override.CellPadding = 0
        Appearance48.BackColor = System.Drawing.SystemColors.Control
        Appearance48.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance48.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance48.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance48.BorderColor = System.Drawing.SystemColors.Window
        Me.dgRecertification.DisplayLayout.Override.GroupByRowAppearance = Appearance48
        Appearance49.ForeColor = System.Drawing.Color.Red
        Appearance49.TextHAlignAsString = "Left"
        Me.dgRecertification.DisplayLayout.Override.HeaderAppearance = Appearance49
        Me.dgRecertification.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgRecertification.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance50.BackColor = System.Drawing.SystemColors.Window
        Appearance50.BorderColor = System.Drawing.Color.Silver
        Me.dgRecertification.DisplayLayout.Override.RowAppearance = Appearance50
        Me.dgRecertification.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        Me.dgRecertification.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance51.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgRecertification.DisplayLayout.Override.TemplateAddRowAppearance = Appearance51
        Me.dgRecertification.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgRecertification.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgRecertification.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgRecertification.Location = New System.Drawing.Point(0, 0)
        Me.dgRecertification.Name = "dgRecertification"
        Me.dgRecertification.Size = New System.Drawing.Size(949, 612)
        Me.dgRecertification.TabIndex = 4
        Me.dgRecertification.Text = "UltraGrid1"
        '
        'DsRecertificationBindingSource
        '
        Me.DsRecertificationBindingSource.DataSource = Me.DsRecertification
        Me.DsRecertificationBindingSource.Position = 0
        '
        'DsRecertification
        '
        Me.DsRecertification.DataSetName = "dsRecertification"
        Me.DsRecertification.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Recertification)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UltraExplorerBar1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1133, 722)
        Me.SplitContainer1.SplitterDistance = 974
        Me.SplitContainer1.TabIndex = 0
        '
        'Recertification
        '
        Me.Recertification.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Recertification.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.Recertification.Controls.Add(Me.UltraTabPageControl1)
        Me.Recertification.Controls.Add(Me.UltraTabPageControl2)
        Me.Recertification.Controls.Add(Me.UltraTabPageControl3)
        Me.Recertification.Controls.Add(Me.UltraTabPageControl4)
        Me.Recertification.Controls.Add(Me.UltraTabPageControl6)
        Me.Recertification.Location = New System.Drawing.Point(10, 10)
        Me.Recertification.Name = "Recertification"
        Me.Recertification.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.Recertification.Size = New System.Drawing.Size(957, 705)
        Me.Recertification.TabIndex = 0
        UltraTab21.Key = "Information"
        UltraTab21.TabPage = Me.UltraTabPageControl1
        UltraTab21.Text = "1. Information"
        UltraTab23.Key = "Tasks"
        UltraTab23.TabPage = Me.UltraTabPageControl3
        UltraTab23.Text = "2. Tasks"
        UltraTab22.Key = "Items"
        UltraTab22.TabPage = Me.UltraTabPageControl2
        UltraTab22.Text = "3. Items"
        UltraTab24.Key = "KPI"
        UltraTab24.TabPage = Me.UltraTabPageControl4
        UltraTab24.Text = "4. KPI"
        UltraTab25.Key = "Recertification"
        UltraTab25.TabPage = Me.UltraTabPageControl6
        UltraTab25.Text = "5. Recertification"
        Me.Recertification.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab21, UltraTab23, UltraTab22, UltraTab24, UltraTab25})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(953, 679)
        '
        'UltraExplorerBar1
        '
        Me.UltraExplorerBar1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    End Sub

End Class
