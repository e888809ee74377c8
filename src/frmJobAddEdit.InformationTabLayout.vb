Imports System.Data.SqlClient
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinEditors
Imports CyrofenInventoryBusinessFramework


Partial Public Class frmJobAddEdit
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance102 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance68 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance81 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance87 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance74 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance82 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance91 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance69 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance67 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance77 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance76 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance79 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance90 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance75 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance73 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance85 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance65 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance64 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance62 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel14)
        Me.pnlInner.ClientArea.Controls.Add(Me.chkIsComplete)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel12)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel2)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel9)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtJobDescription)
        Me.pnlInner.ClientArea.Controls.Add(Me.cmbContact3)
        Me.pnlInner.ClientArea.Controls.Add(Me.cmbManager)
        Me.pnlInner.ClientArea.Controls.Add(Me.cmbContact2)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtContact1)
        Me.pnlInner.ClientArea.Controls.Add(Me.cmbContact1)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel10)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtContact3)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel11)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel13)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtContact2)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtSite)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtLocation)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtAdditionalNote)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtCustomer)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel8)
        Me.pnlInner.ClientArea.Controls.Add(Me.btnCustomer)
        Me.pnlInner.ClientArea.Controls.Add(Me.btnAutoNumber)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel5)
        Me.pnlInner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInner.Location = New System.Drawing.Point(0, 0)
        Me.pnlInner.Name = "pnlInner"
        Me.pnlInner.Size = New System.Drawing.Size(947, 650)
        Me.pnlInner.TabIndex = 111
        '
        'UltraLabel19
        '
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.UltraLabel19.Appearance = Appearance1
        Me.UltraLabel19.Location = New System.Drawing.Point(668, 272)
        Me.UltraLabel19.Name = "UltraLabel19"
        Me.UltraLabel19.Size = New System.Drawing.Size(78, 23)
        Me.UltraLabel19.TabIndex = 108
        Me.UltraLabel19.Text = "ex. GST"
        '
        'lblJobTotalTime
        '
        Appearance52.ForeColor = System.Drawing.Color.Black
        Appearance52.TextHAlignAsString = "Right"
        Appearance52.TextVAlignAsString = "Middle"
        Me.lblJobTotalTime.Appearance = Appearance52
        Me.lblJobTotalTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJobTotalTime.Location = New System.Drawing.Point(98, 22)
        Me.lblJobTotalTime.Name = "lblJobTotalTime"
        Me.lblJobTotalTime.Size = New System.Drawing.Size(502, 23)
        Me.lblJobTotalTime.TabIndex = 92
        '
        'txtQuotePrice
        '
        Me.txtQuotePrice.Location = New System.Drawing.Point(456, 272)
        Me.txtQuotePrice.Name = "txtQuotePrice"
        Me.txtQuotePrice.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Decimal]
        Me.txtQuotePrice.Size = New System.Drawing.Size(206, 21)
        Me.txtQuotePrice.TabIndex = 8
        '
        'UltraLabel1
        '
        Appearance40.ForeColor = System.Drawing.Color.Red
        Appearance40.TextHAlignAsString = "Right"
        Appearance40.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance40
        Me.UltraLabel1.Location = New System.Drawing.Point(98, 50)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(79, 23)
        Me.UltraLabel1.TabIndex = 49
        Me.UltraLabel1.Text = "Job Number :"
        '
        'lblQuotePrice
        '
        Appearance12.TextHAlignAsString = "Right"
        Appearance12.TextVAlignAsString = "Middle"
        Me.lblQuotePrice.Appearance = Appearance12
        Me.lblQuotePrice.Location = New System.Drawing.Point(338, 270)
        Me.lblQuotePrice.Name = "lblQuotePrice"
        Me.lblQuotePrice.Size = New System.Drawing.Size(112, 23)
        Me.lblQuotePrice.TabIndex = 107
        Me.lblQuotePrice.Text = "lblQuotePrice"
        '
        'txtJobNumber
        '
        Me.txtJobNumber.Location = New System.Drawing.Point(183, 51)
        Me.txtJobNumber.Name = "txtJobNumber"
        Me.txtJobNumber.Size = New System.Drawing.Size(121, 21)
        Me.txtJobNumber.TabIndex = 0
        '
        'txtOrderNumber
        '
        Me.txtOrderNumber.Location = New System.Drawing.Point(183, 270)
        Me.txtOrderNumber.Name = "txtOrderNumber"
        Me.txtOrderNumber.Size = New System.Drawing.Size(149, 21)
        Me.txtOrderNumber.TabIndex = 7
        '
        'UltraLabel3
        '
        Appearance102.ForeColor = System.Drawing.Color.Black
        Appearance102.TextHAlignAsString = "Right"
        Appearance102.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance102
        Me.UltraLabel3.Location = New System.Drawing.Point(109, 105)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel3.TabIndex = 52
        Me.UltraLabel3.Text = "Start Date :"
        '
        'lblOrderNumber
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblOrderNumber.Appearance = Appearance4
        Me.lblOrderNumber.Location = New System.Drawing.Point(6, 268)
        Me.lblOrderNumber.Name = "lblOrderNumber"
        Me.lblOrderNumber.Size = New System.Drawing.Size(171, 23)
        Me.lblOrderNumber.TabIndex = 105
        Me.lblOrderNumber.Text = "lblOrderNumber"
        '
        'UltraLabel4
        '
        Appearance68.ForeColor = System.Drawing.Color.Black
        Appearance68.TextHAlignAsString = "Right"
        Appearance68.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance68
        Me.UltraLabel4.Location = New System.Drawing.Point(456, 104)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(79, 23)
        Me.UltraLabel4.TabIndex = 53
        Me.UltraLabel4.Text = "Finish Date :"
        '
        'chkSignOff
        '
        Me.chkSignOff.Location = New System.Drawing.Point(540, 394)
        Me.chkSignOff.Name = "chkSignOff"
        Me.chkSignOff.Size = New System.Drawing.Size(96, 20)
        Me.chkSignOff.TabIndex = 22
        Me.chkSignOff.Text = "Sign-Off"
        '
        'chkInactive
        '
        Me.chkInactive.Location = New System.Drawing.Point(541, 427)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(120, 20)
        Me.chkInactive.TabIndex = 19
        Me.chkInactive.Text = "Make Inactive"
        '
        'chkPending
        '
        Me.chkPending.Location = New System.Drawing.Point(361, 394)
        Me.chkPending.Name = "chkPending"
        Me.chkPending.Size = New System.Drawing.Size(96, 20)
        Me.chkPending.TabIndex = 21
        Me.chkPending.Text = "Pending"
        '
        'cmbStartDate
        '
        Me.cmbStartDate.DateTime = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.cmbStartDate.Location = New System.Drawing.Point(183, 106)
        Me.cmbStartDate.Name = "cmbStartDate"
        Me.cmbStartDate.Size = New System.Drawing.Size(121, 21)
        Me.cmbStartDate.TabIndex = 2
        Me.cmbStartDate.Value = Nothing
        '
        'chkProgress
        '
        Me.chkProgress.Location = New System.Drawing.Point(182, 394)
        Me.chkProgress.Name = "chkProgress"
        Me.chkProgress.Size = New System.Drawing.Size(173, 20)
        Me.chkProgress.TabIndex = 20
        Me.chkProgress.Text = "Require Recertification"
        '
        'cmbFinishDate
        '
        Me.cmbFinishDate.DateTime = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.cmbFinishDate.Location = New System.Drawing.Point(541, 105)
        Me.cmbFinishDate.Name = "cmbFinishDate"
        Me.cmbFinishDate.ReadOnly = True
        Me.cmbFinishDate.Size = New System.Drawing.Size(121, 21)
        Me.cmbFinishDate.TabIndex = 3
        Me.cmbFinishDate.Value = Nothing
        '
        'txtPhone2
        '
        Me.txtPhone2.Location = New System.Drawing.Point(456, 341)
        Me.txtPhone2.Name = "txtPhone2"
        Me.txtPhone2.Size = New System.Drawing.Size(206, 21)
        Me.txtPhone2.TabIndex = 12
        '
        'UltraLabel6
        '
        Appearance55.TextHAlignAsString = "Right"
        Appearance55.TextVAlignAsString = "Middle"
        Me.UltraLabel6.Appearance = Appearance55
        Me.UltraLabel6.Location = New System.Drawing.Point(65, 426)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(108, 23)
        Me.UltraLabel6.TabIndex = 60
        Me.UltraLabel6.Text = "Percent Complete :"
        '
        'txtPhone3
        '
        Me.txtPhone3.Location = New System.Drawing.Point(456, 369)
        Me.txtPhone3.Name = "txtPhone3"
        Me.txtPhone3.Size = New System.Drawing.Size(206, 21)
        Me.txtPhone3.TabIndex = 14
        '
        'txtPercentComplete
        '
        Me.txtPercentComplete.Enabled = False
        Me.txtPercentComplete.Location = New System.Drawing.Point(182, 427)
        Me.txtPercentComplete.Name = "txtPercentComplete"
        Me.txtPercentComplete.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtPercentComplete.Size = New System.Drawing.Size(99, 21)
        Me.txtPercentComplete.TabIndex = 15
        '
        'txtPhone1
        '
        Me.txtPhone1.Location = New System.Drawing.Point(456, 314)
        Me.txtPhone1.Name = "txtPhone1"
        Me.txtPhone1.Size = New System.Drawing.Size(206, 21)
        Me.txtPhone1.TabIndex = 10
        '
        'UltraLabel7
        '
        Me.UltraLabel7.Location = New System.Drawing.Point(287, 431)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(17, 23)
        Me.UltraLabel7.TabIndex = 62
        Me.UltraLabel7.Text = "%"
        '
        'UltraLabel14
        '
        Appearance25.TextHAlignAsString = "Right"
        Appearance25.TextVAlignAsString = "Middle"
        Me.UltraLabel14.Appearance = Appearance25
        Me.UltraLabel14.Location = New System.Drawing.Point(394, 338)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(56, 23)
        Me.UltraLabel14.TabIndex = 100
        Me.UltraLabel14.Text = "Phone :"
        '
        'chkIsComplete
        '
        Me.chkIsComplete.Location = New System.Drawing.Point(361, 427)
        Me.chkIsComplete.Name = "chkIsComplete"
        Me.chkIsComplete.Size = New System.Drawing.Size(96, 20)
        Me.chkIsComplete.TabIndex = 18
        Me.chkIsComplete.Text = "Is Complete"
        '
        'UltraLabel12
        '
        Appearance27.TextHAlignAsString = "Right"
        Appearance27.TextVAlignAsString = "Middle"
        Me.UltraLabel12.Appearance = Appearance27
        Me.UltraLabel12.Location = New System.Drawing.Point(394, 367)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(56, 23)
        Me.UltraLabel12.TabIndex = 99
        Me.UltraLabel12.Text = "Phone :"
        '
        'UltraLabel2
        '
        Appearance81.TextHAlignAsString = "Right"
        Appearance81.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance81
        Me.UltraLabel2.Location = New System.Drawing.Point(108, 134)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel2.TabIndex = 51
        Me.UltraLabel2.Text = "Description :"
        '
        'UltraLabel9
        '
        Appearance19.TextHAlignAsString = "Right"
        Appearance19.TextVAlignAsString = "Middle"
        Me.UltraLabel9.Appearance = Appearance19
        Me.UltraLabel9.Location = New System.Drawing.Point(394, 312)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(56, 23)
        Me.UltraLabel9.TabIndex = 98
        Me.UltraLabel9.Text = "Phone :"
        '
        'txtJobDescription
        '
        Me.txtJobDescription.Location = New System.Drawing.Point(182, 134)
        Me.txtJobDescription.Multiline = True
        Me.txtJobDescription.Name = "txtJobDescription"
        Me.txtJobDescription.Size = New System.Drawing.Size(479, 60)
        Me.txtJobDescription.TabIndex = 4
        '
        'cmbContact3
        '
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Appearance23.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbContact3.DisplayLayout.Appearance = Appearance23
        Me.cmbContact3.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbContact3.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance24.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance24.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance24.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance24.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbContact3.DisplayLayout.GroupByBox.Appearance = Appearance24
        Appearance26.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbContact3.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance26
        Me.cmbContact3.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance87.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance87.BackColor2 = System.Drawing.SystemColors.Control
        Appearance87.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance87.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbContact3.DisplayLayout.GroupByBox.PromptAppearance = Appearance87
        Me.cmbContact3.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbContact3.DisplayLayout.MaxRowScrollRegions = 1
        Appearance38.BackColor = System.Drawing.SystemColors.Window
        Appearance38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbContact3.DisplayLayout.Override.ActiveCellAppearance = Appearance38
        Appearance74.BackColor = System.Drawing.SystemColors.Highlight
        Appearance74.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbContact3.DisplayLayout.Override.ActiveRowAppearance = Appearance74
        Me.cmbContact3.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbContact3.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance47.BackColor = System.Drawing.SystemColors.Window
        Me.cmbContact3.DisplayLayout.Override.CardAreaAppearance = Appearance47
        Appearance51.BorderColor = System.Drawing.Color.Silver
        Appearance51.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbContact3.DisplayLayout.Override.CellAppearance = Appearance51
        Me.cmbContact3.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbContact3.DisplayLayout.Override.CellPadding = 0
        Appearance34.BackColor = System.Drawing.SystemColors.Control
        Appearance34.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance34.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance34.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance34.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbContact3.DisplayLayout.Override.GroupByRowAppearance = Appearance34
        Appearance44.TextHAlignAsString = "Left"
        Me.cmbContact3.DisplayLayout.Override.HeaderAppearance = Appearance44
        Me.cmbContact3.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.cmbContact3.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance48.BackColor = System.Drawing.SystemColors.Window
        Appearance48.BorderColor = System.Drawing.Color.Silver
        Me.cmbContact3.DisplayLayout.Override.RowAppearance = Appearance48
        Me.cmbContact3.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance82.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbContact3.DisplayLayout.Override.TemplateAddRowAppearance = Appearance82
        Me.cmbContact3.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbContact3.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbContact3.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbContact3.Enabled = False
        Me.cmbContact3.Location = New System.Drawing.Point(32, 366)
        Me.cmbContact3.Name = "cmbContact3"
        Me.cmbContact3.Size = New System.Drawing.Size(141, 22)
        Me.cmbContact3.TabIndex = 13
        '
        'cmbManager
        '
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbManager.DisplayLayout.Appearance = Appearance5
        Me.cmbManager.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbManager.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance39.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance39.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance39.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance39.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbManager.DisplayLayout.GroupByBox.Appearance = Appearance39
        Appearance36.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbManager.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance36
        Me.cmbManager.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance41.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance41.BackColor2 = System.Drawing.SystemColors.Control
        Appearance41.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance41.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbManager.DisplayLayout.GroupByBox.PromptAppearance = Appearance41
        Me.cmbManager.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbManager.DisplayLayout.MaxRowScrollRegions = 1
        Appearance78.BackColor = System.Drawing.SystemColors.Window
        Appearance78.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbManager.DisplayLayout.Override.ActiveCellAppearance = Appearance78
        Appearance49.BackColor = System.Drawing.SystemColors.Highlight
        Appearance49.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbManager.DisplayLayout.Override.ActiveRowAppearance = Appearance49
        Me.cmbManager.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbManager.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance91.BackColor = System.Drawing.SystemColors.Window
        Me.cmbManager.DisplayLayout.Override.CardAreaAppearance = Appearance91
        Appearance17.BorderColor = System.Drawing.Color.Silver
        Appearance17.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbManager.DisplayLayout.Override.CellAppearance = Appearance17
        Me.cmbManager.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbManager.DisplayLayout.Override.CellPadding = 0
        Appearance69.BackColor = System.Drawing.SystemColors.Control
        Appearance69.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance69.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance69.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance69.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbManager.DisplayLayout.Override.GroupByRowAppearance = Appearance69
        Appearance13.TextHAlignAsString = "Left"
        Me.cmbManager.DisplayLayout.Override.HeaderAppearance = Appearance13
        Me.cmbManager.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.cmbManager.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance42.BackColor = System.Drawing.SystemColors.Window
        Appearance42.BorderColor = System.Drawing.Color.Silver
        Me.cmbManager.DisplayLayout.Override.RowAppearance = Appearance42
        Me.cmbManager.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance67.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbManager.DisplayLayout.Override.TemplateAddRowAppearance = Appearance67
        Me.cmbManager.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbManager.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbManager.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbManager.Location = New System.Drawing.Point(183, 78)
        Me.cmbManager.Name = "cmbManager"
        Me.cmbManager.Size = New System.Drawing.Size(478, 22)
        Me.cmbManager.TabIndex = 1
        '
        'cmbContact2
        '
        Appearance6.BackColor = System.Drawing.SystemColors.Window
        Appearance6.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbContact2.DisplayLayout.Appearance = Appearance6
        Me.cmbContact2.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbContact2.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance77.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance77.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance77.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance77.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbContact2.DisplayLayout.GroupByBox.Appearance = Appearance77
        Appearance76.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbContact2.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance76
        Me.cmbContact2.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance79.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance79.BackColor2 = System.Drawing.SystemColors.Control
        Appearance79.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance79.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbContact2.DisplayLayout.GroupByBox.PromptAppearance = Appearance79
        Me.cmbContact2.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbContact2.DisplayLayout.MaxRowScrollRegions = 1
        Appearance8.BackColor = System.Drawing.SystemColors.Window
        Appearance8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbContact2.DisplayLayout.Override.ActiveCellAppearance = Appearance8
        Appearance20.BackColor = System.Drawing.SystemColors.Highlight
        Appearance20.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbContact2.DisplayLayout.Override.ActiveRowAppearance = Appearance20
        Me.cmbContact2.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbContact2.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance14.BackColor = System.Drawing.SystemColors.Window
        Me.cmbContact2.DisplayLayout.Override.CardAreaAppearance = Appearance14
        Appearance15.BorderColor = System.Drawing.Color.Silver
        Appearance15.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbContact2.DisplayLayout.Override.CellAppearance = Appearance15
        Me.cmbContact2.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbContact2.DisplayLayout.Override.CellPadding = 0
        Appearance16.BackColor = System.Drawing.SystemColors.Control
        Appearance16.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance16.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance16.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbContact2.DisplayLayout.Override.GroupByRowAppearance = Appearance16
        Appearance37.TextHAlignAsString = "Left"
        Me.cmbContact2.DisplayLayout.Override.HeaderAppearance = Appearance37
        Me.cmbContact2.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.cmbContact2.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance18.BackColor = System.Drawing.SystemColors.Window
        Appearance18.BorderColor = System.Drawing.Color.Silver
        Me.cmbContact2.DisplayLayout.Override.RowAppearance = Appearance18
        Me.cmbContact2.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance90.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbContact2.DisplayLayout.Override.TemplateAddRowAppearance = Appearance90
        Me.cmbContact2.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbContact2.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbContact2.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbContact2.Enabled = False
        Me.cmbContact2.Location = New System.Drawing.Point(32, 339)
        Me.cmbContact2.Name = "cmbContact2"
        Me.cmbContact2.Size = New System.Drawing.Size(141, 22)
        Me.cmbContact2.TabIndex = 10
        '
        'txtContact1
        '
        Me.txtContact1.Location = New System.Drawing.Point(182, 313)
        Me.txtContact1.Name = "txtContact1"
        Me.txtContact1.Size = New System.Drawing.Size(206, 21)
        Me.txtContact1.TabIndex = 9
        '
        'cmbContact1
        '
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Appearance7.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbContact1.DisplayLayout.Appearance = Appearance7
        Me.cmbContact1.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbContact1.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance75.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance75.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance75.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance75.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbContact1.DisplayLayout.GroupByBox.Appearance = Appearance75
        Appearance73.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbContact1.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance73
        Me.cmbContact1.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance85.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance85.BackColor2 = System.Drawing.SystemColors.Control
        Appearance85.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance85.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbContact1.DisplayLayout.GroupByBox.PromptAppearance = Appearance85
        Me.cmbContact1.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbContact1.DisplayLayout.MaxRowScrollRegions = 1
        Appearance35.BackColor = System.Drawing.SystemColors.Window
        Appearance35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbContact1.DisplayLayout.Override.ActiveCellAppearance = Appearance35
        Appearance50.BackColor = System.Drawing.SystemColors.Highlight
        Appearance50.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbContact1.DisplayLayout.Override.ActiveRowAppearance = Appearance50
        Me.cmbContact1.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbContact1.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance45.BackColor = System.Drawing.SystemColors.Window
        Me.cmbContact1.DisplayLayout.Override.CardAreaAppearance = Appearance45
        Appearance46.BorderColor = System.Drawing.Color.Silver
        Appearance46.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbContact1.DisplayLayout.Override.CellAppearance = Appearance46
        Me.cmbContact1.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbContact1.DisplayLayout.Override.CellPadding = 0
        Appearance65.BackColor = System.Drawing.SystemColors.Control
        Appearance65.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance65.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance65.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance65.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbContact1.DisplayLayout.Override.GroupByRowAppearance = Appearance65
        Appearance64.TextHAlignAsString = "Left"
        Me.cmbContact1.DisplayLayout.Override.HeaderAppearance = Appearance64
        Me.cmbContact1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
        Me.cmbContact1.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance60.BackColor = System.Drawing.SystemColors.Window
        Appearance60.BorderColor = System.Drawing.Color.Silver
        Me.cmbContact1.DisplayLayout.Override.RowAppearance = Appearance60
        Me.cmbContact1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance62.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbContact1.DisplayLayout.Override.TemplateAddRowAppearance = Appearance62
        Me.cmbContact1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbContact1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbContact1.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbContact1.Enabled = False
        Me.cmbContact1.Location = New System.Drawing.Point(32, 312)
        Me.cmbContact1.Name = "cmbContact1"
        Me.cmbContact1.Size = New System.Drawing.Size(141, 22)
        Me.cmbContact1.TabIndex = 7
        '
        'UltraLabel10
        '
        Appearance54.TextHAlignAsString = "Right"
        Appearance54.TextVAlignAsString = "Middle"
        Me.UltraLabel10.Appearance = Appearance54
        Me.UltraLabel10.Location = New System.Drawing.Point(6, 200)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(171, 23)
        Me.UltraLabel10.TabIndex = 78
        Me.UltraLabel10.Text = "Address :"
        '
        'txtContact3
        '
        Me.txtContact3.Location = New System.Drawing.Point(182, 367)
        Me.txtContact3.Name = "txtContact3"
        Me.txtContact3.Size = New System.Drawing.Size(206, 21)
        Me.txtContact3.TabIndex = 13
        '
        'UltraLabel11
        '
        Appearance56.TextHAlignAsString = "Right"
        Appearance56.TextVAlignAsString = "Middle"
        Me.UltraLabel11.Appearance = Appearance56
        Me.UltraLabel11.Location = New System.Drawing.Point(73, 453)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel11.TabIndex = 79
        Me.UltraLabel11.Text = "Location :"
        Me.UltraLabel11.Visible = False
        '
        'UltraLabel13
        '
        Appearance58.TextHAlignAsString = "Right"
        Appearance58.TextVAlignAsString = "Middle"
        Me.UltraLabel13.Appearance = Appearance58
        Me.UltraLabel13.Location = New System.Drawing.Point(6, 242)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(171, 23)
        Me.UltraLabel13.TabIndex = 80
        Me.UltraLabel13.Text = "Customer :"
        '
        'txtContact2
        '
        Me.txtContact2.Location = New System.Drawing.Point(182, 340)
        Me.txtContact2.Name = "txtContact2"
        Me.txtContact2.Size = New System.Drawing.Size(206, 21)
        Me.txtContact2.TabIndex = 11
        '
        'txtSite
        '
        Me.txtSite.Location = New System.Drawing.Point(183, 200)
        Me.txtSite.Multiline = True
        Me.txtSite.Name = "txtSite"
        Me.txtSite.Size = New System.Drawing.Size(479, 38)
        Me.txtSite.TabIndex = 5
        '
    End Sub

#End Region

End Class
