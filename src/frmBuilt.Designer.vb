<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBuilt
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBuilt))
        Me.dgRequirements = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.cmbQty = New System.Windows.Forms.NumericUpDown
        Me.dgTotalRequirements = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.btnCheck = New System.Windows.Forms.Button
        Me.btnCalculate = New System.Windows.Forms.Button
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox
        Me.gridNav1 = New ucGridNavigation
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox
        Me.gridNav2 = New ucGridNavigation
        Me.UltraGroupBox3 = New Infragistics.Win.Misc.UltraGroupBox
        Me.gridNav3 = New ucGridNavigation
        Me.dgAvailable = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.btnBuilt = New Infragistics.Win.Misc.UltraButton
        Me.btnExit = New Infragistics.Win.Misc.UltraButton
        CType(Me.dgRequirements, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgTotalRequirements, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox3.SuspendLayout()
        CType(Me.dgAvailable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgRequirements
        '
        Me.dgRequirements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgRequirements.DisplayLayout.Appearance = Appearance1
        Me.dgRequirements.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dgRequirements.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgRequirements.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.dgRequirements.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgRequirements.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.dgRequirements.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgRequirements.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.dgRequirements.DisplayLayout.MaxColScrollRegions = 1
        Me.dgRequirements.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgRequirements.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgRequirements.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.dgRequirements.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dgRequirements.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgRequirements.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgRequirements.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgRequirements.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.dgRequirements.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgRequirements.DisplayLayout.Override.CellAppearance = Appearance8
        Me.dgRequirements.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.dgRequirements.DisplayLayout.Override.CellPadding = 0
        Appearance9.BackColor = System.Drawing.SystemColors.Control
        Appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance9.BorderColor = System.Drawing.SystemColors.Window
        Me.dgRequirements.DisplayLayout.Override.GroupByRowAppearance = Appearance9
        Appearance10.ForeColor = System.Drawing.Color.Red
        Appearance10.TextHAlignAsString = "Left"
        Me.dgRequirements.DisplayLayout.Override.HeaderAppearance = Appearance10
        Me.dgRequirements.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgRequirements.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Me.dgRequirements.DisplayLayout.Override.RowAppearance = Appearance11
        Me.dgRequirements.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ExtendFirstColumn
        Me.dgRequirements.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgRequirements.DisplayLayout.Override.TemplateAddRowAppearance = Appearance12
        Me.dgRequirements.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgRequirements.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgRequirements.Location = New System.Drawing.Point(6, 19)
        Me.dgRequirements.Name = "dgRequirements"
        Me.dgRequirements.Size = New System.Drawing.Size(393, 150)
        Me.dgRequirements.TabIndex = 40
        Me.dgRequirements.Text = "UltraGrid1"
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(447, 39)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(74, 19)
        Me.UltraLabel1.TabIndex = 41
        Me.UltraLabel1.Text = "Built Quantity"
        '
        'cmbQty
        '
        Me.cmbQty.Location = New System.Drawing.Point(432, 56)
        Me.cmbQty.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbQty.Name = "cmbQty"
        Me.cmbQty.Size = New System.Drawing.Size(103, 20)
        Me.cmbQty.TabIndex = 42
        Me.cmbQty.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'dgTotalRequirements
        '
        Me.dgTotalRequirements.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Appearance13.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgTotalRequirements.DisplayLayout.Appearance = Appearance13
        Me.dgTotalRequirements.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dgTotalRequirements.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgTotalRequirements.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance14.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance14.BorderColor = System.Drawing.SystemColors.Window
        Me.dgTotalRequirements.DisplayLayout.GroupByBox.Appearance = Appearance14
        Appearance15.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgTotalRequirements.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance15
        Me.dgTotalRequirements.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance16.BackColor2 = System.Drawing.SystemColors.Control
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance16.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgTotalRequirements.DisplayLayout.GroupByBox.PromptAppearance = Appearance16
        Me.dgTotalRequirements.DisplayLayout.MaxColScrollRegions = 1
        Me.dgTotalRequirements.DisplayLayout.MaxRowScrollRegions = 1
        Appearance17.BackColor = System.Drawing.SystemColors.Window
        Appearance17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgTotalRequirements.DisplayLayout.Override.ActiveCellAppearance = Appearance17
        Appearance18.BackColor = System.Drawing.SystemColors.Highlight
        Appearance18.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgTotalRequirements.DisplayLayout.Override.ActiveRowAppearance = Appearance18
        Me.dgTotalRequirements.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dgTotalRequirements.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgTotalRequirements.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgTotalRequirements.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgTotalRequirements.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Me.dgTotalRequirements.DisplayLayout.Override.CardAreaAppearance = Appearance19
        Appearance20.BorderColor = System.Drawing.Color.Silver
        Appearance20.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgTotalRequirements.DisplayLayout.Override.CellAppearance = Appearance20
        Me.dgTotalRequirements.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.dgTotalRequirements.DisplayLayout.Override.CellPadding = 0
        Appearance21.BackColor = System.Drawing.SystemColors.Control
        Appearance21.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance21.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance21.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance21.BorderColor = System.Drawing.SystemColors.Window
        Me.dgTotalRequirements.DisplayLayout.Override.GroupByRowAppearance = Appearance21
        Appearance22.ForeColor = System.Drawing.Color.Red
        Appearance22.TextHAlignAsString = "Left"
        Me.dgTotalRequirements.DisplayLayout.Override.HeaderAppearance = Appearance22
        Me.dgTotalRequirements.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgTotalRequirements.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Appearance23.BorderColor = System.Drawing.Color.Silver
        Me.dgTotalRequirements.DisplayLayout.Override.RowAppearance = Appearance23
        Me.dgTotalRequirements.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ExtendFirstColumn
        Me.dgTotalRequirements.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance24.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgTotalRequirements.DisplayLayout.Override.TemplateAddRowAppearance = Appearance24
        Me.dgTotalRequirements.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgTotalRequirements.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgTotalRequirements.Location = New System.Drawing.Point(6, 19)
        Me.dgTotalRequirements.Name = "dgTotalRequirements"
        Me.dgTotalRequirements.Size = New System.Drawing.Size(393, 150)
        Me.dgTotalRequirements.TabIndex = 43
        Me.dgTotalRequirements.Text = "UltraGrid1"
        '
        'btnCheck
        '
        Me.btnCheck.Enabled = False
        Me.btnCheck.Location = New System.Drawing.Point(432, 140)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(103, 49)
        Me.btnCheck.TabIndex = 46
        Me.btnCheck.Text = "Check Available Quantity"
        Me.btnCheck.UseVisualStyleBackColor = True
        Me.btnCheck.Visible = False
        '
        'btnCalculate
        '
        Me.btnCalculate.Location = New System.Drawing.Point(432, 82)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(103, 48)
        Me.btnCalculate.TabIndex = 47
        Me.btnCalculate.Text = "Calculate"
        Me.btnCalculate.UseVisualStyleBackColor = True
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.gridNav1)
        Me.UltraGroupBox1.Controls.Add(Me.dgRequirements)
        Me.UltraGroupBox1.Location = New System.Drawing.Point(13, 13)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(405, 216)
        Me.UltraGroupBox1.TabIndex = 49
        Me.UltraGroupBox1.Text = "Requirements"
        '
        'gridNav1
        '
        Me.gridNav1.Location = New System.Drawing.Point(6, 175)
        Me.gridNav1.MyGrid = Nothing
        Me.gridNav1.Name = "gridNav1"
        Me.gridNav1.Size = New System.Drawing.Size(240, 35)
        Me.gridNav1.TabIndex = 51
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.Controls.Add(Me.gridNav2)
        Me.UltraGroupBox2.Controls.Add(Me.dgTotalRequirements)
        Me.UltraGroupBox2.Location = New System.Drawing.Point(547, 13)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(405, 216)
        Me.UltraGroupBox2.TabIndex = 50
        Me.UltraGroupBox2.Text = "Total Requirements"
        '
        'gridNav2
        '
        Me.gridNav2.Location = New System.Drawing.Point(6, 175)
        Me.gridNav2.MyGrid = Nothing
        Me.gridNav2.Name = "gridNav2"
        Me.gridNav2.Size = New System.Drawing.Size(240, 35)
        Me.gridNav2.TabIndex = 52
        '
        'UltraGroupBox3
        '
        Me.UltraGroupBox3.Controls.Add(Me.gridNav3)
        Me.UltraGroupBox3.Controls.Add(Me.dgAvailable)
        Me.UltraGroupBox3.Location = New System.Drawing.Point(13, 235)
        Me.UltraGroupBox3.Name = "UltraGroupBox3"
        Me.UltraGroupBox3.Size = New System.Drawing.Size(939, 470)
        Me.UltraGroupBox3.TabIndex = 51
        Me.UltraGroupBox3.Text = "Availability"
        '
        'gridNav3
        '
        Me.gridNav3.Location = New System.Drawing.Point(6, 429)
        Me.gridNav3.MyGrid = Nothing
        Me.gridNav3.Name = "gridNav3"
        Me.gridNav3.Size = New System.Drawing.Size(240, 35)
        Me.gridNav3.TabIndex = 50
        '
        'dgAvailable
        '
        Me.dgAvailable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Appearance25.BackColor = System.Drawing.SystemColors.Window
        Appearance25.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dgAvailable.DisplayLayout.Appearance = Appearance25
        Me.dgAvailable.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dgAvailable.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dgAvailable.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance26.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance26.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance26.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance26.BorderColor = System.Drawing.SystemColors.Window
        Me.dgAvailable.DisplayLayout.GroupByBox.Appearance = Appearance26
        Appearance27.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgAvailable.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance27
        Me.dgAvailable.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance28.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance28.BackColor2 = System.Drawing.SystemColors.Control
        Appearance28.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance28.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dgAvailable.DisplayLayout.GroupByBox.PromptAppearance = Appearance28
        Me.dgAvailable.DisplayLayout.MaxColScrollRegions = 1
        Me.dgAvailable.DisplayLayout.MaxRowScrollRegions = 1
        Appearance29.BackColor = System.Drawing.SystemColors.Window
        Appearance29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dgAvailable.DisplayLayout.Override.ActiveCellAppearance = Appearance29
        Appearance30.BackColor = System.Drawing.SystemColors.Highlight
        Appearance30.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dgAvailable.DisplayLayout.Override.ActiveRowAppearance = Appearance30
        Me.dgAvailable.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dgAvailable.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgAvailable.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.dgAvailable.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dgAvailable.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance31.BackColor = System.Drawing.SystemColors.Window
        Me.dgAvailable.DisplayLayout.Override.CardAreaAppearance = Appearance31
        Appearance32.BorderColor = System.Drawing.Color.Silver
        Appearance32.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dgAvailable.DisplayLayout.Override.CellAppearance = Appearance32
        Me.dgAvailable.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.dgAvailable.DisplayLayout.Override.CellPadding = 0
        Appearance33.BackColor = System.Drawing.SystemColors.Control
        Appearance33.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance33.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance33.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance33.BorderColor = System.Drawing.SystemColors.Window
        Me.dgAvailable.DisplayLayout.Override.GroupByRowAppearance = Appearance33
        Appearance34.ForeColor = System.Drawing.Color.Red
        Appearance34.TextHAlignAsString = "Left"
        Me.dgAvailable.DisplayLayout.Override.HeaderAppearance = Appearance34
        Me.dgAvailable.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dgAvailable.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance35.BackColor = System.Drawing.SystemColors.Window
        Appearance35.BorderColor = System.Drawing.Color.Silver
        Me.dgAvailable.DisplayLayout.Override.RowAppearance = Appearance35
        Me.dgAvailable.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ExtendFirstColumn
        Me.dgAvailable.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance36.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dgAvailable.DisplayLayout.Override.TemplateAddRowAppearance = Appearance36
        Me.dgAvailable.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dgAvailable.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dgAvailable.Location = New System.Drawing.Point(6, 19)
        Me.dgAvailable.Name = "dgAvailable"
        Me.dgAvailable.Size = New System.Drawing.Size(927, 408)
        Me.dgAvailable.TabIndex = 49
        Me.dgAvailable.Text = "UltraGrid1"
        '
        'btnBuilt
        '
        Me.btnBuilt.Location = New System.Drawing.Point(746, 716)
        Me.btnBuilt.Name = "btnBuilt"
        Me.btnBuilt.Size = New System.Drawing.Size(100, 30)
        Me.btnBuilt.TabIndex = 52
        Me.btnBuilt.Text = "Built"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(852, 716)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 30)
        Me.btnExit.TabIndex = 53
        Me.btnExit.Text = "Exit"
        '
        'frmBuilt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 752)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnBuilt)
        Me.Controls.Add(Me.UltraGroupBox3)
        Me.Controls.Add(Me.UltraGroupBox2)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.btnCheck)
        Me.Controls.Add(Me.cmbQty)
        Me.Controls.Add(Me.UltraLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBuilt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Built"
        CType(Me.dgRequirements, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgTotalRequirements, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox3.ResumeLayout(False)
        CType(Me.dgAvailable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgRequirements As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgTotalRequirements As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnCheck As System.Windows.Forms.Button
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox3 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents dgAvailable As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnBuilt As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnExit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents gridNav1 As ucGridNavigation
    Friend WithEvents gridNav2 As ucGridNavigation
    Friend WithEvents gridNav3 As ucGridNavigation
End Class
