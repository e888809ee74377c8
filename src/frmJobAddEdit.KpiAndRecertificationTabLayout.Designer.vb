Partial Class frmJobAddEdit
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance63 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance66 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance70 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance71 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance72 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("vwRecertification", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationDate")
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ContactFirstName")
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ContactLastName")
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemNo")
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemDescription")
        Dim UltraGridColumn6 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("SerialNumber")
        Dim UltraGridColumn7 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationConnectionToStructure")
        Dim UltraGridColumn8 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationCondition")
        Dim UltraGridColumn9 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationLayoutQuality")
        Dim UltraGridColumn10 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationSignage")
        Dim UltraGridColumn11 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationLongitutde")
        Dim UltraGridColumn12 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationLatitude")
        Dim UltraGridColumn13 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("RecertificationID")
        Dim UltraGridColumn14 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("JobNo")
        Dim UltraGridColumn15 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("JobDescription")
        Dim UltraGridColumn16 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BudgetTotal")
        Dim UltraGridColumn17 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BudgetTravel")
        Dim UltraGridColumn18 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("BudgetOnsite")
        Dim UltraGridColumn19 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ActualTotal")
        Dim UltraGridColumn20 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ActualTravel")
        Dim UltraGridColumn21 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ActualOnsite")
        Dim UltraGridColumn22 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("JobID")
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.BorderColor = System.Drawing.Color.Silver
        Me.dg.DisplayLayout.Override.RowAppearance = Appearance5
        Me.dg.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        Me.dg.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance32.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dg.DisplayLayout.Override.TemplateAddRowAppearance = Appearance32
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
        Me.ugcpJobKPIDescription.Size = New System.Drawing.Size(452, 20)
        Me.ugcpJobKPIDescription.TabIndex = 0
        Me.ugcpJobKPIDescription.Text = "Band or column does not exist."
        '
        'lblJobKPIStartDate
        '
        Me.lblJobKPIStartDate.Location = New System.Drawing.Point(51, 117)
        Me.lblJobKPIStartDate.Name = "lblJobKPIStartDate"
        Me.lblJobKPIStartDate.Size = New System.Drawing.Size(100, 20)
        Me.lblJobKPIStartDate.TabIndex = 14
        Me.lblJobKPIStartDate.Tag = "JobKPIStartDate"
        Me.lblJobKPIStartDate.Text = "Start Date:"
        '
        'lblContactID
        '
        Me.lblContactID.Location = New System.Drawing.Point(51, 65)
        Me.lblContactID.Name = "lblContactID"
        Me.lblContactID.Size = New System.Drawing.Size(100, 20)
        Me.lblContactID.TabIndex = 6
        Me.lblContactID.Tag = "ContactID"
        Me.lblContactID.Text = "Contact:"
        '
        'ugcpJobKPICompletePercentage
        '
        Me.ugcpJobKPICompletePercentage.ColumnKey = "JobKPICompletePercentage"
        Me.ugcpJobKPICompletePercentage.Location = New System.Drawing.Point(488, 91)
        Me.ugcpJobKPICompletePercentage.Name = "ugcpJobKPICompletePercentage"
        Me.ugcpJobKPICompletePercentage.Size = New System.Drawing.Size(120, 20)
        Me.ugcpJobKPICompletePercentage.TabIndex = 4
        Me.ugcpJobKPICompletePercentage.Text = "Band or column does not exist."
        '
        'ugcpContactID
        '
        Me.ugcpContactID.ColumnKey = "ContactID"
        Me.ugcpContactID.Location = New System.Drawing.Point(156, 65)
        Me.ugcpContactID.Name = "ugcpContactID"
        Me.ugcpContactID.Size = New System.Drawing.Size(120, 20)
        Me.ugcpContactID.TabIndex = 1
        Me.ugcpContactID.Text = "Band or column does not exist."
        '
        'lblJobKPICompletePercentage
        '
        Me.lblJobKPICompletePercentage.Location = New System.Drawing.Point(383, 91)
        Me.lblJobKPICompletePercentage.Name = "lblJobKPICompletePercentage"
        Me.lblJobKPICompletePercentage.Size = New System.Drawing.Size(100, 20)
        Me.lblJobKPICompletePercentage.TabIndex = 12
        Me.lblJobKPICompletePercentage.Tag = "JobKPICompletePercentage"
        Me.lblJobKPICompletePercentage.Text = "Complete (%):"
        '
        'ugcpJobKPIDurationPercentage
        '
        Me.ugcpJobKPIDurationPercentage.ColumnKey = "JobKPIDurationPercentage"
        Me.ugcpJobKPIDurationPercentage.Location = New System.Drawing.Point(156, 91)
        Me.ugcpJobKPIDurationPercentage.Name = "ugcpJobKPIDurationPercentage"
        Me.ugcpJobKPIDurationPercentage.Size = New System.Drawing.Size(120, 20)
        Me.ugcpJobKPIDurationPercentage.TabIndex = 3
        Me.ugcpJobKPIDurationPercentage.Text = "Band or column does not exist."
        '
        'ugcpJobID1
        '
        Me.ugcpJobID1.ColumnKey = "JobID"
        Me.ugcpJobID1.Location = New System.Drawing.Point(211, 169)
        Me.ugcpJobID1.Name = "ugcpJobID1"
        Me.ugcpJobID1.Size = New System.Drawing.Size(65, 20)
        Me.ugcpJobID1.TabIndex = 9
        Me.ugcpJobID1.Text = "Band or column does not exist."
        Me.ugcpJobID1.Visible = False
        '
        'lblJobKPIDurationPercentage
        '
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
        Appearance57.BackColor = System.Drawing.SystemColors.Window
        Appearance57.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbContact.DisplayLayout.Appearance = Appearance57
        Me.cmbContact.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbContact.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance56.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance56.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance56.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance56.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbContact.DisplayLayout.GroupByBox.Appearance = Appearance56
        Appearance40.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbContact.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance40
        Me.cmbContact.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance58.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance58.BackColor2 = System.Drawing.SystemColors.Control
        Appearance58.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance58.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbContact.DisplayLayout.GroupByBox.PromptAppearance = Appearance58
        Me.cmbContact.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbContact.DisplayLayout.MaxRowScrollRegions = 1
        Appearance69.BackColor = System.Drawing.SystemColors.Window
        Appearance69.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbContact.DisplayLayout.Override.ActiveCellAppearance = Appearance69
        Appearance68.BackColor = System.Drawing.SystemColors.Highlight
        Appearance68.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbContact.DisplayLayout.Override.ActiveRowAppearance = Appearance68
        Me.cmbContact.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbContact.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance18.BackColor = System.Drawing.SystemColors.Window
        Me.cmbContact.DisplayLayout.Override.CardAreaAppearance = Appearance18
        Appearance29.BorderColor = System.Drawing.Color.Silver
        Appearance29.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbContact.DisplayLayout.Override.CellAppearance = Appearance29
        Me.cmbContact.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbContact.DisplayLayout.Override.CellPadding = 0
        Appearance45.BackColor = System.Drawing.SystemColors.Control
        Appearance45.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance45.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance45.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance45.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbContact.DisplayLayout.Override.GroupByRowAppearance = Appearance45
        Appearance77.TextHAlignAsString = "Left"
        Me.cmbContact.DisplayLayout.Override.HeaderAppearance = Appearance77
        Me.cmbContact.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbContact.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Appearance23.BorderColor = System.Drawing.Color.Silver
        Me.cmbContact.DisplayLayout.Override.RowAppearance = Appearance23
        Me.cmbContact.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbContact.DisplayLayout.Override.TemplateAddRowAppearance = Appearance16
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
        Appearance27.BackColor = System.Drawing.SystemColors.Window
        Appearance27.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgKPI.DisplayLayout.Appearance = Appearance27
        Me.dgKPI.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dgKPI.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgKPI.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance41.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance41.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance41.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance41.BorderColor = System.Drawing.SystemColors.Window
        Me.dgKPI.DisplayLayout.GroupByBox.Appearance = Appearance41
        Appearance42.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgKPI.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance42
        Me.dgKPI.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance64.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance64.BackColor2 = System.Drawing.SystemColors.Control
        Appearance64.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance64.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgKPI.DisplayLayout.GroupByBox.PromptAppearance = Appearance64
        Me.dgKPI.DisplayLayout.MaxColScrollRegions = 1
        Me.dgKPI.DisplayLayout.MaxRowScrollRegions = 1
        Appearance63.BackColor = System.Drawing.SystemColors.Window
        Appearance63.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgKPI.DisplayLayout.Override.ActiveCellAppearance = Appearance63
        Appearance51.BackColor = System.Drawing.SystemColors.Highlight
        Appearance51.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgKPI.DisplayLayout.Override.ActiveRowAppearance = Appearance51
        Me.dgKPI.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        Me.dgKPI.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
        Me.dgKPI.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.dgKPI.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgKPI.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.dgKPI.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance54.BorderColor = System.Drawing.Color.Silver
        Appearance54.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgKPI.DisplayLayout.Override.CellAppearance = Appearance54
        Me.dgKPI.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dgKPI.DisplayLayout.Override.CellPadding = 0
        Appearance34.BackColor = System.Drawing.SystemColors.Control
        Appearance34.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance34.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance34.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance34.BorderColor = System.Drawing.SystemColors.Window
        Me.dgKPI.DisplayLayout.Override.GroupByRowAppearance = Appearance34
        Appearance35.ForeColor = System.Drawing.Color.Red
        Appearance35.TextHAlignAsString = "Left"
        Me.dgKPI.DisplayLayout.Override.HeaderAppearance = Appearance35
        Me.dgKPI.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgKPI.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance66.BackColor = System.Drawing.SystemColors.Window
        Appearance66.BorderColor = System.Drawing.Color.Silver
        Me.dgKPI.DisplayLayout.Override.RowAppearance = Appearance66
        Me.dgKPI.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        Me.dgKPI.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance55.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgKPI.DisplayLayout.Override.TemplateAddRowAppearance = Appearance55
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
        Appearance67.ForeColor = System.Drawing.Color.Black
        Appearance67.TextHAlignAsString = "Right"
        Appearance67.TextVAlignAsString = "Middle"
        Me.UltraLabel25.Appearance = Appearance67
        Me.UltraLabel25.Location = New System.Drawing.Point(553, 17)
        Me.UltraLabel25.Name = "UltraLabel25"
        Me.UltraLabel25.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel25.TabIndex = 58
        Me.UltraLabel25.Text = "End :"
        '
        'UltraLabel24
        '
        Appearance70.ForeColor = System.Drawing.Color.Black
        Appearance70.TextHAlignAsString = "Right"
        Appearance70.TextVAlignAsString = "Middle"
        Me.UltraLabel24.Appearance = Appearance70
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
        Appearance71.ForeColor = System.Drawing.Color.Black
        Appearance71.TextHAlignAsString = "Right"
        Appearance71.TextVAlignAsString = "Middle"
        Me.UltraLabel23.Appearance = Appearance71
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
        Appearance72.BackColor = System.Drawing.SystemColors.Window
        Appearance72.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgRecertification.DisplayLayout.Appearance = Appearance72
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn3.Header.VisiblePosition = 2
        UltraGridColumn4.Header.VisiblePosition = 3
        UltraGridColumn5.Header.VisiblePosition = 4
        UltraGridColumn6.Header.VisiblePosition = 5
        UltraGridColumn7.Header.VisiblePosition = 6
        UltraGridColumn8.Header.VisiblePosition = 7
        UltraGridColumn9.Header.VisiblePosition = 8
        UltraGridColumn10.Header.VisiblePosition = 9
        UltraGridColumn11.Header.VisiblePosition = 10
        UltraGridColumn12.Header.VisiblePosition = 11
        UltraGridColumn13.Header.VisiblePosition = 12
        UltraGridColumn14.Header.VisiblePosition = 14
        UltraGridColumn15.Header.VisiblePosition = 15
        UltraGridColumn16.Header.VisiblePosition = 16
        UltraGridColumn17.Header.VisiblePosition = 17
        UltraGridColumn18.Header.VisiblePosition = 18
        UltraGridColumn19.Header.VisiblePosition = 19
        UltraGridColumn20.Header.VisiblePosition = 20
        UltraGridColumn21.Header.VisiblePosition = 21
        UltraGridColumn22.Header.VisiblePosition = 13
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4, UltraGridColumn5, UltraGridColumn6, UltraGridColumn7, UltraGridColumn8, UltraGridColumn9, UltraGridColumn10, UltraGridColumn11, UltraGridColumn12, UltraGridColumn13, UltraGridColumn14, UltraGridColumn15, UltraGridColumn16, UltraGridColumn17, UltraGridColumn18, UltraGridColumn19, UltraGridColumn20, UltraGridColumn21, UltraGridColumn22})
        UltraGridBand1.RowEditTemplate = Me.dgRecertificationEdit
        Me.dgRecertification.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.dgRecertification.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgRecertification.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance28.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance28.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance28.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance28.BorderColor = System.Drawing.SystemColors.Window
        Me.dgRecertification.DisplayLayout.GroupByBox.Appearance = Appearance28
        Appearance30.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgRecertification.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance30
        Me.dgRecertification.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance31.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance31.BackColor2 = System.Drawing.SystemColors.Control
        Appearance31.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance31.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgRecertification.DisplayLayout.GroupByBox.PromptAppearance = Appearance31
        Me.dgRecertification.DisplayLayout.MaxColScrollRegions = 1
        Me.dgRecertification.DisplayLayout.MaxRowScrollRegions = 1
        Appearance33.BackColor = System.Drawing.SystemColors.Window
        Appearance33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgRecertification.DisplayLayout.Override.ActiveCellAppearance = Appearance33
        Appearance36.BackColor = System.Drawing.SystemColors.Window
        Appearance36.ForeColor = System.Drawing.Color.Black
        Me.dgRecertification.DisplayLayout.Override.ActiveRowAppearance = Appearance36
        Me.dgRecertification.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dgRecertification.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgRecertification.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgRecertification.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgRecertification.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance37.BackColor = System.Drawing.SystemColors.Window
        Me.dgRecertification.DisplayLayout.Override.CardAreaAppearance = Appearance37
        Appearance38.BorderColor = System.Drawing.Color.Silver
        Appearance38.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgRecertification.DisplayLayout.Override.CellAppearance = Appearance38
        Me.dgRecertification.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dgRecertification.DisplayLayout.Override.CellPadding = 0
        Appearance39.BackColor = System.Drawing.SystemColors.Control
        Appearance39.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance39.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance39.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance39.BorderColor = System.Drawing.SystemColors.Window
        Me.dgRecertification.DisplayLayout.Override.GroupByRowAppearance = Appearance39
        Appearance43.ForeColor = System.Drawing.Color.Red
        Appearance43.TextHAlignAsString = "Left"
        Me.dgRecertification.DisplayLayout.Override.HeaderAppearance = Appearance43
        Me.dgRecertification.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgRecertification.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance44.BackColor = System.Drawing.SystemColors.Window
        Appearance44.BorderColor = System.Drawing.Color.Silver
        Me.dgRecertification.DisplayLayout.Override.RowAppearance = Appearance44
        Me.dgRecertification.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        Me.dgRecertification.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance46.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgRecertification.DisplayLayout.Override.TemplateAddRowAppearance = Appearance46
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
    End Sub

End Class
