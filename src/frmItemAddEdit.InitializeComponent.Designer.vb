Partial Class frmItemAddEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Required method for Designer support - do not modify
    ''' the contents of this method with the code editor.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim UltraTab4 As Infragistics.Win.UltraWinTabControl.UltraTab
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        UltraTab4 = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab3 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        UltraExplorerBarGroup1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        UltraExplorerBarGroup2 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        UltraExplorerBarGroup3 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmItemAddEdit))
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblMsg = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.rbKit = New System.Windows.Forms.RadioButton()
        Me.rbAssembly = New System.Windows.Forms.RadioButton()
        Me.rbStandard = New System.Windows.Forms.RadioButton()
        Me.UltraLabel22 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkInactive = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraGroupBox7 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.btnCalc = New Infragistics.Win.Misc.UltraButton()
        Me.curCost = New Infragistics.Win.UltraWinEditors.UltraCurrencyEditor()
        Me.cmbTax = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSalePriceLevel5 = New Infragistics.Win.UltraWinEditors.UltraCurrencyEditor()
        Me.txtSalePriceLevel4 = New Infragistics.Win.UltraWinEditors.UltraCurrencyEditor()
        Me.txtSalePriceLevel3 = New Infragistics.Win.UltraWinEditors.UltraCurrencyEditor()
        Me.txtSalePriceLevel2 = New Infragistics.Win.UltraWinEditors.UltraCurrencyEditor()
        Me.txtSalePriceLevel1 = New Infragistics.Win.UltraWinEditors.UltraCurrencyEditor()
        Me.UltraLabel27 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel26 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel25 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel24 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel23 = New Infragistics.Win.Misc.UltraLabel()
        Me.curSalePrice = New Infragistics.Win.UltraWinEditors.UltraCurrencyEditor()
        Me.curAvgCost = New Infragistics.Win.UltraWinEditors.UltraCurrencyEditor()
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox3 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.chkCustomer = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkSupplier = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkPO = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.chkDateCode = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkPallet = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkLot = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkSerialNumber = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraGroupBox6 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtCatNo = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel28 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSupplierPartNo = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel19 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnSupplier = New Infragistics.Win.Misc.UltraButton()
        Me.btnManufacturer = New Infragistics.Win.Misc.UltraButton()
        Me.txtSupplier = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtManufacturer = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmbCat = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.txtCheckoutLength = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UltraLabel21 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtAltItemNo = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtItem = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtDescription = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.UltraGroupBox8 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtNotes = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel20 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox5 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtWeight = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.txtHeight = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.txtLength = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.txtWidth = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.txtWeightUnit = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtDimensionUnit = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtUnitMeasure = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel18 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel17 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.picItem = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.gridNav = New ucGridNavigation()
        Me.dg = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.UltraExplorerBar1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.UltraTabPageControl1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.chkInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox7.SuspendLayout()
        CType(Me.curCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbTax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalePriceLevel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalePriceLevel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalePriceLevel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalePriceLevel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSalePriceLevel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.curSalePrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.curAvgCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox3.SuspendLayout()
        CType(Me.chkCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.chkDateCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPallet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSerialNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox6.SuspendLayout()
        CType(Me.txtCatNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSupplierPartNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtManufacturer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCheckoutLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAltItemNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.UltraGroupBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox8.SuspendLayout()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox5.SuspendLayout()
        CType(Me.txtWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWeightUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDimensionUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtUnitMeasure, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.Panel1)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(741, 568)
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.lblMsg)
        Me.Panel1.Controls.Add(Me.UltraGroupBox1)
        Me.Panel1.Controls.Add(Me.chkInactive)
        Me.Panel1.Controls.Add(Me.UltraGroupBox7)
        Me.Panel1.Controls.Add(Me.UltraGroupBox3)
        Me.Panel1.Controls.Add(Me.UltraGroupBox2)
        Me.Panel1.Controls.Add(Me.UltraGroupBox6)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(755, 571)
        Me.Panel1.TabIndex = 0
        '
        'lblMsg
        '
        Appearance6.ForeColor = System.Drawing.Color.Red
        Appearance6.TextHAlignAsString = "Right"
        Me.lblMsg.Appearance = Appearance6
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.Location = New System.Drawing.Point(268, 538)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(472, 23)
        Me.lblMsg.TabIndex = 37
        Me.lblMsg.Visible = False
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.rbKit)
        Me.UltraGroupBox1.Controls.Add(Me.rbAssembly)
        Me.UltraGroupBox1.Controls.Add(Me.rbStandard)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel22)
        Me.UltraGroupBox1.Location = New System.Drawing.Point(4, 3)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(735, 48)
        Me.UltraGroupBox1.TabIndex = 2
        '
        'rbKit
        '
        Me.rbKit.AutoSize = True
        Me.rbKit.Location = New System.Drawing.Point(418, 12)
        Me.rbKit.Name = "rbKit"
        Me.rbKit.Size = New System.Drawing.Size(37, 17)
        Me.rbKit.TabIndex = 100
        Me.rbKit.Text = "Kit"
        Me.rbKit.UseVisualStyleBackColor = True
        '
        'rbAssembly
        '
        Me.rbAssembly.AutoSize = True
        Me.rbAssembly.Location = New System.Drawing.Point(263, 12)
        Me.rbAssembly.Name = "rbAssembly"
        Me.rbAssembly.Size = New System.Drawing.Size(69, 17)
        Me.rbAssembly.TabIndex = 100
        Me.rbAssembly.Text = "Assembly"
        Me.rbAssembly.UseVisualStyleBackColor = True
        '
        'rbStandard
        '
        Me.rbStandard.AutoSize = True
        Me.rbStandard.Checked = True
        Me.rbStandard.Location = New System.Drawing.Point(123, 12)
        Me.rbStandard.Name = "rbStandard"
        Me.rbStandard.Size = New System.Drawing.Size(68, 17)
        Me.rbStandard.TabIndex = 0
        Me.rbStandard.TabStop = True
        Me.rbStandard.Text = "Standard"
        Me.rbStandard.UseVisualStyleBackColor = True
        '
        'UltraLabel22
        '
        Me.UltraLabel22.Location = New System.Drawing.Point(9, 14)
        Me.UltraLabel22.Name = "UltraLabel22"
        Me.UltraLabel22.Size = New System.Drawing.Size(95, 23)
        Me.UltraLabel22.TabIndex = 0
        Me.UltraLabel22.Text = "Type :"
        '
        'chkInactive
        '
        Me.chkInactive.Location = New System.Drawing.Point(14, 538)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(120, 20)
        Me.chkInactive.TabIndex = 27
        Me.chkInactive.Text = "Inactive"
        '
        'UltraGroupBox7
        '
        Me.UltraGroupBox7.Controls.Add(Me.btnCalc)
        Me.UltraGroupBox7.Controls.Add(Me.curCost)
        Me.UltraGroupBox7.Controls.Add(Me.cmbTax)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel9)
        Me.UltraGroupBox7.Controls.Add(Me.txtSalePriceLevel5)
        Me.UltraGroupBox7.Controls.Add(Me.txtSalePriceLevel4)
        Me.UltraGroupBox7.Controls.Add(Me.txtSalePriceLevel3)
        Me.UltraGroupBox7.Controls.Add(Me.txtSalePriceLevel2)
        Me.UltraGroupBox7.Controls.Add(Me.txtSalePriceLevel1)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel27)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel26)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel25)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel24)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel23)
        Me.UltraGroupBox7.Controls.Add(Me.curSalePrice)
        Me.UltraGroupBox7.Controls.Add(Me.curAvgCost)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel11)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel10)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel8)
        Me.UltraGroupBox7.Location = New System.Drawing.Point(4, 356)
        Me.UltraGroupBox7.Name = "UltraGroupBox7"
        Me.UltraGroupBox7.Size = New System.Drawing.Size(736, 167)
        Me.UltraGroupBox7.TabIndex = 1
        '
        'btnCalc
        '
        Me.btnCalc.Location = New System.Drawing.Point(304, 15)
        Me.btnCalc.Name = "btnCalc"
        Me.btnCalc.Size = New System.Drawing.Size(53, 23)
        Me.btnCalc.TabIndex = 48
        Me.btnCalc.Text = "Calc"
        '
        'curCost
        '
        Me.curCost.Location = New System.Drawing.Point(123, 16)
        Me.curCost.MaskInput = "$ nnnnnnnnn.nnnn"
        Me.curCost.Name = "curCost"
        Me.curCost.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.curCost.Size = New System.Drawing.Size(175, 21)
        Me.curCost.TabIndex = 0
        '
        'cmbTax
        '
        Appearance29.BackColor = System.Drawing.SystemColors.Window
        Appearance29.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbTax.DisplayLayout.Appearance = Appearance29
        Me.cmbTax.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbTax.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance31.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance31.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance31.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance31.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbTax.DisplayLayout.GroupByBox.Appearance = Appearance31
        Appearance34.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbTax.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance34
        Me.cmbTax.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance10.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance10.BackColor2 = System.Drawing.SystemColors.Control
        Appearance10.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance10.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbTax.DisplayLayout.GroupByBox.PromptAppearance = Appearance10
        Me.cmbTax.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbTax.DisplayLayout.MaxRowScrollRegions = 1
        Appearance8.BackColor = System.Drawing.SystemColors.Window
        Appearance8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbTax.DisplayLayout.Override.ActiveCellAppearance = Appearance8
        Appearance9.BackColor = System.Drawing.SystemColors.Highlight
        Appearance9.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbTax.DisplayLayout.Override.ActiveRowAppearance = Appearance9
        Me.cmbTax.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbTax.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance16.BackColor = System.Drawing.SystemColors.Window
        Me.cmbTax.DisplayLayout.Override.CardAreaAppearance = Appearance16
        Appearance17.BorderColor = System.Drawing.Color.Silver
        Appearance17.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbTax.DisplayLayout.Override.CellAppearance = Appearance17
        Me.cmbTax.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbTax.DisplayLayout.Override.CellPadding = 0
        Appearance3.BackColor = System.Drawing.SystemColors.Control
        Appearance3.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance3.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance3.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbTax.DisplayLayout.Override.GroupByRowAppearance = Appearance3
        Appearance4.TextHAlignAsString = "Left"
        Me.cmbTax.DisplayLayout.Override.HeaderAppearance = Appearance4
        Me.cmbTax.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbTax.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.BorderColor = System.Drawing.Color.Silver
        Me.cmbTax.DisplayLayout.Override.RowAppearance = Appearance5
        Me.cmbTax.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance32.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbTax.DisplayLayout.Override.TemplateAddRowAppearance = Appearance32
        Me.cmbTax.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbTax.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbTax.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbTax.Location = New System.Drawing.Point(124, 133)
        Me.cmbTax.Name = "cmbTax"
        Me.cmbTax.Size = New System.Drawing.Size(175, 22)
        Me.cmbTax.TabIndex = 8
        '
        'UltraLabel9
        '
        Appearance11.ForeColor = System.Drawing.Color.Red
        Me.UltraLabel9.Appearance = Appearance11
        Me.UltraLabel9.Location = New System.Drawing.Point(10, 137)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(56, 23)
        Me.UltraLabel9.TabIndex = 47
        Me.UltraLabel9.Text = "Tax :"
        '
        'txtSalePriceLevel5
        '
        Me.txtSalePriceLevel5.Location = New System.Drawing.Point(504, 104)
        Me.txtSalePriceLevel5.MaskInput = "$ nnnnnnnnn.nnnn"
        Me.txtSalePriceLevel5.Name = "txtSalePriceLevel5"
        Me.txtSalePriceLevel5.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtSalePriceLevel5.Size = New System.Drawing.Size(175, 21)
        Me.txtSalePriceLevel5.TabIndex = 7
        '
        'txtSalePriceLevel4
        '
        Me.txtSalePriceLevel4.Location = New System.Drawing.Point(124, 104)
        Me.txtSalePriceLevel4.MaskInput = "$ nnnnnnnnn.nnnn"
        Me.txtSalePriceLevel4.Name = "txtSalePriceLevel4"
        Me.txtSalePriceLevel4.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtSalePriceLevel4.Size = New System.Drawing.Size(175, 21)
        Me.txtSalePriceLevel4.TabIndex = 6
        '
        'txtSalePriceLevel3
        '
        Me.txtSalePriceLevel3.Location = New System.Drawing.Point(504, 75)
        Me.txtSalePriceLevel3.MaskInput = "$ nnnnnnnnn.nnnn"
        Me.txtSalePriceLevel3.Name = "txtSalePriceLevel3"
        Me.txtSalePriceLevel3.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtSalePriceLevel3.Size = New System.Drawing.Size(175, 21)
        Me.txtSalePriceLevel3.TabIndex = 5
        '
        'txtSalePriceLevel2
        '
        Me.txtSalePriceLevel2.Location = New System.Drawing.Point(124, 75)
        Me.txtSalePriceLevel2.MaskInput = "$ nnnnnnnnn.nnnn"
        Me.txtSalePriceLevel2.Name = "txtSalePriceLevel2"
        Me.txtSalePriceLevel2.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtSalePriceLevel2.Size = New System.Drawing.Size(175, 21)
        Me.txtSalePriceLevel2.TabIndex = 4
        '
        'txtSalePriceLevel1
        '
        Me.txtSalePriceLevel1.Location = New System.Drawing.Point(504, 46)
        Me.txtSalePriceLevel1.MaskInput = "$ nnnnnnnnn.nnnn"
        Me.txtSalePriceLevel1.Name = "txtSalePriceLevel1"
        Me.txtSalePriceLevel1.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtSalePriceLevel1.Size = New System.Drawing.Size(175, 21)
        Me.txtSalePriceLevel1.TabIndex = 3
        '
        'UltraLabel27
        '
        Me.UltraLabel27.Location = New System.Drawing.Point(381, 108)
        Me.UltraLabel27.Name = "UltraLabel27"
        Me.UltraLabel27.Size = New System.Drawing.Size(108, 23)
        Me.UltraLabel27.TabIndex = 41
        Me.UltraLabel27.Text = "Sale Price Level 5 :"
        '
        'UltraLabel26
        '
        Me.UltraLabel26.Location = New System.Drawing.Point(10, 108)
        Me.UltraLabel26.Name = "UltraLabel26"
        Me.UltraLabel26.Size = New System.Drawing.Size(108, 23)
        Me.UltraLabel26.TabIndex = 40
        Me.UltraLabel26.Text = "Sale Price Level 4 :"
        '
        'UltraLabel25
        '
        Me.UltraLabel25.Location = New System.Drawing.Point(381, 79)
        Me.UltraLabel25.Name = "UltraLabel25"
        Me.UltraLabel25.Size = New System.Drawing.Size(108, 23)
        Me.UltraLabel25.TabIndex = 39
        Me.UltraLabel25.Text = "Sale Price Level 3 :"
        '
        'UltraLabel24
        '
        Me.UltraLabel24.Location = New System.Drawing.Point(10, 79)
        Me.UltraLabel24.Name = "UltraLabel24"
        Me.UltraLabel24.Size = New System.Drawing.Size(108, 23)
        Me.UltraLabel24.TabIndex = 38
        Me.UltraLabel24.Text = "Sale Price Level 2 :"
        '
        'UltraLabel23
        '
        Me.UltraLabel23.Location = New System.Drawing.Point(381, 50)
        Me.UltraLabel23.Name = "UltraLabel23"
        Me.UltraLabel23.Size = New System.Drawing.Size(108, 23)
        Me.UltraLabel23.TabIndex = 37
        Me.UltraLabel23.Text = "Sale Price Level 1 :"
        '
        'curSalePrice
        '
        Me.curSalePrice.Location = New System.Drawing.Point(124, 46)
        Me.curSalePrice.MaskInput = "$ nnnnnnnnn.nnnn"
        Me.curSalePrice.Name = "curSalePrice"
        Me.curSalePrice.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.curSalePrice.Size = New System.Drawing.Size(175, 21)
        Me.curSalePrice.TabIndex = 2
        '
        'curAvgCost
        '
        Me.curAvgCost.Location = New System.Drawing.Point(504, 16)
        Me.curAvgCost.MaskInput = "$ nnnnnnnnn.nnnn"
        Me.curAvgCost.Name = "curAvgCost"
        Me.curAvgCost.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.curAvgCost.Size = New System.Drawing.Size(175, 21)
        Me.curAvgCost.TabIndex = 1
        '
        'UltraLabel11
        '
        Me.UltraLabel11.Location = New System.Drawing.Point(10, 50)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(117, 23)
        Me.UltraLabel11.TabIndex = 32
        Me.UltraLabel11.Text = "Sale Price :"
        '
        'UltraLabel10
        '
        Me.UltraLabel10.Location = New System.Drawing.Point(381, 20)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(108, 23)
        Me.UltraLabel10.TabIndex = 29
        Me.UltraLabel10.Text = "Average Cost :"
        '
        'UltraLabel8
        '
        Me.UltraLabel8.Location = New System.Drawing.Point(10, 20)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(56, 23)
        Me.UltraLabel8.TabIndex = 27
        Me.UltraLabel8.Text = "Cost :"
        '
        'UltraGroupBox3
        '
        Me.UltraGroupBox3.Controls.Add(Me.chkCustomer)
        Me.UltraGroupBox3.Controls.Add(Me.chkSupplier)
        Me.UltraGroupBox3.Controls.Add(Me.chkPO)
        Me.UltraGroupBox3.Location = New System.Drawing.Point(407, 282)
        Me.UltraGroupBox3.Name = "UltraGroupBox3"
        Me.UltraGroupBox3.Size = New System.Drawing.Size(332, 64)
        Me.UltraGroupBox3.TabIndex = 33
        Me.UltraGroupBox3.Text = "Require the user to fill out :"
        '
        'chkCustomer
        '
        Me.chkCustomer.Location = New System.Drawing.Point(207, 35)
        Me.chkCustomer.Name = "chkCustomer"
        Me.chkCustomer.Size = New System.Drawing.Size(71, 20)
        Me.chkCustomer.TabIndex = 17
        Me.chkCustomer.Text = "Customer"
        '
        'chkSupplier
        '
        Me.chkSupplier.Location = New System.Drawing.Point(101, 35)
        Me.chkSupplier.Name = "chkSupplier"
        Me.chkSupplier.Size = New System.Drawing.Size(75, 20)
        Me.chkSupplier.TabIndex = 16
        Me.chkSupplier.Text = "Supplier"
        '
        'chkPO
        '
        Me.chkPO.Location = New System.Drawing.Point(15, 35)
        Me.chkPO.Name = "chkPO"
        Me.chkPO.Size = New System.Drawing.Size(62, 20)
        Me.chkPO.TabIndex = 15
        Me.chkPO.Text = "PO"
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.Controls.Add(Me.chkDateCode)
        Me.UltraGroupBox2.Controls.Add(Me.chkPallet)
        Me.UltraGroupBox2.Controls.Add(Me.chkLot)
        Me.UltraGroupBox2.Controls.Add(Me.chkSerialNumber)
        Me.UltraGroupBox2.Location = New System.Drawing.Point(3, 282)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(398, 64)
        Me.UltraGroupBox2.TabIndex = 3
        Me.UltraGroupBox2.Text = "Item To Be Tracked By :"
        '
        'chkDateCode
        '
        Me.chkDateCode.Location = New System.Drawing.Point(265, 32)
        Me.chkDateCode.Name = "chkDateCode"
        Me.chkDateCode.Size = New System.Drawing.Size(93, 20)
        Me.chkDateCode.TabIndex = 14
        Me.chkDateCode.Text = "Date Code"
        '
        'chkPallet
        '
        Me.chkPallet.Location = New System.Drawing.Point(125, 32)
        Me.chkPallet.Name = "chkPallet"
        Me.chkPallet.Size = New System.Drawing.Size(68, 20)
        Me.chkPallet.TabIndex = 12
        Me.chkPallet.Text = "Pallet"
        '
        'chkLot
        '
        Me.chkLot.Location = New System.Drawing.Point(199, 32)
        Me.chkLot.Name = "chkLot"
        Me.chkLot.Size = New System.Drawing.Size(57, 20)
        Me.chkLot.TabIndex = 13
        Me.chkLot.Text = "Lot"
        '
        'chkSerialNumber
        '
        Me.chkSerialNumber.Location = New System.Drawing.Point(11, 32)
        Me.chkSerialNumber.Name = "chkSerialNumber"
        Me.chkSerialNumber.Size = New System.Drawing.Size(94, 20)
        Me.chkSerialNumber.TabIndex = 11
        Me.chkSerialNumber.Text = "Serial Number"
        '
        'UltraGroupBox6
        '
        Me.UltraGroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraGroupBox6.Controls.Add(Me.txtCatNo)
        Me.UltraGroupBox6.Controls.Add(Me.UltraLabel28)
        Me.UltraGroupBox6.Controls.Add(Me.txtSupplierPartNo)
        Me.UltraGroupBox6.Controls.Add(Me.UltraLabel19)
        Me.UltraGroupBox6.Controls.Add(Me.btnSupplier)
        Me.UltraGroupBox6.Controls.Add(Me.btnManufacturer)
        Me.UltraGroupBox6.Controls.Add(Me.txtSupplier)
        Me.UltraGroupBox6.Controls.Add(Me.txtManufacturer)
        Me.UltraGroupBox6.Controls.Add(Me.cmbCat)
        Me.UltraGroupBox6.Controls.Add(Me.txtCheckoutLength)
        Me.UltraGroupBox6.Controls.Add(Me.UltraLabel21)
        Me.UltraGroupBox6.Controls.Add(Me.UltraLabel1)
        Me.UltraGroupBox6.Controls.Add(Me.txtAltItemNo)
        Me.UltraGroupBox6.Controls.Add(Me.UltraLabel2)
        Me.UltraGroupBox6.Controls.Add(Me.txtItem)
        Me.UltraGroupBox6.Controls.Add(Me.UltraLabel3)
        Me.UltraGroupBox6.Controls.Add(Me.txtDescription)
        Me.UltraGroupBox6.Controls.Add(Me.UltraLabel4)
        Me.UltraGroupBox6.Controls.Add(Me.UltraLabel5)
        Me.UltraGroupBox6.Controls.Add(Me.UltraLabel6)
        Me.UltraGroupBox6.Controls.Add(Me.UltraLabel7)
        Me.UltraGroupBox6.Location = New System.Drawing.Point(3, 57)
        Me.UltraGroupBox6.Name = "UltraGroupBox6"
        Me.UltraGroupBox6.Size = New System.Drawing.Size(735, 219)
        Me.UltraGroupBox6.TabIndex = 0
        '
        'txtCatNo
        '
        Me.txtCatNo.Location = New System.Drawing.Point(124, 120)
        Me.txtCatNo.Name = "txtCatNo"
        Me.txtCatNo.Size = New System.Drawing.Size(190, 21)
        Me.txtCatNo.TabIndex = 3
        '
        'UltraLabel28
        '
        Me.UltraLabel28.Location = New System.Drawing.Point(11, 122)
        Me.UltraLabel28.Name = "UltraLabel28"
        Me.UltraLabel28.Size = New System.Drawing.Size(94, 23)
        Me.UltraLabel28.TabIndex = 51
        Me.UltraLabel28.Text = "Category No. :"
        '
        'txtSupplierPartNo
        '
        Me.txtSupplierPartNo.Location = New System.Drawing.Point(504, 122)
        Me.txtSupplierPartNo.Name = "txtSupplierPartNo"
        Me.txtSupplierPartNo.Size = New System.Drawing.Size(178, 21)
        Me.txtSupplierPartNo.TabIndex = 4
        '
        'UltraLabel19
        '
        Me.UltraLabel19.Location = New System.Drawing.Point(382, 126)
        Me.UltraLabel19.Name = "UltraLabel19"
        Me.UltraLabel19.Size = New System.Drawing.Size(122, 23)
        Me.UltraLabel19.TabIndex = 50
        Me.UltraLabel19.Text = "Item Supplier Part No :"
        '
        'btnSupplier
        '
        Me.btnSupplier.Location = New System.Drawing.Point(688, 179)
        Me.btnSupplier.Name = "btnSupplier"
        Me.btnSupplier.Size = New System.Drawing.Size(38, 23)
        Me.btnSupplier.TabIndex = 10
        Me.btnSupplier.Text = "..."
        '
        'btnManufacturer
        '
        Me.btnManufacturer.Location = New System.Drawing.Point(320, 179)
        Me.btnManufacturer.Name = "btnManufacturer"
        Me.btnManufacturer.Size = New System.Drawing.Size(38, 23)
        Me.btnManufacturer.TabIndex = 8
        Me.btnManufacturer.Text = "..."
        '
        'txtSupplier
        '
        Me.txtSupplier.Location = New System.Drawing.Point(504, 179)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.Size = New System.Drawing.Size(178, 21)
        Me.txtSupplier.TabIndex = 9
        '
        'txtManufacturer
        '
        Me.txtManufacturer.Location = New System.Drawing.Point(124, 179)
        Me.txtManufacturer.Name = "txtManufacturer"
        Me.txtManufacturer.Size = New System.Drawing.Size(190, 21)
        Me.txtManufacturer.TabIndex = 7
        '
        'cmbCat
        '
        Appearance12.BackColor = System.Drawing.SystemColors.Window
        Appearance12.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbCat.DisplayLayout.Appearance = Appearance12
        Me.cmbCat.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbCat.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance14.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance14.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbCat.DisplayLayout.GroupByBox.Appearance = Appearance14
        Appearance15.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbCat.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance15
        Me.cmbCat.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance20.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance20.BackColor2 = System.Drawing.SystemColors.Control
        Appearance20.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance20.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbCat.DisplayLayout.GroupByBox.PromptAppearance = Appearance20
        Me.cmbCat.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbCat.DisplayLayout.MaxRowScrollRegions = 1
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Appearance19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbCat.DisplayLayout.Override.ActiveCellAppearance = Appearance19
        Appearance21.BackColor = System.Drawing.SystemColors.Highlight
        Appearance21.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbCat.DisplayLayout.Override.ActiveRowAppearance = Appearance21
        Me.cmbCat.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbCat.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance26.BackColor = System.Drawing.SystemColors.Window
        Me.cmbCat.DisplayLayout.Override.CardAreaAppearance = Appearance26
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Appearance13.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbCat.DisplayLayout.Override.CellAppearance = Appearance13
        Me.cmbCat.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbCat.DisplayLayout.Override.CellPadding = 0
        Appearance23.BackColor = System.Drawing.SystemColors.Control
        Appearance23.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance23.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance23.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance23.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbCat.DisplayLayout.Override.GroupByRowAppearance = Appearance23
        Appearance24.TextHAlignAsString = "Left"
        Me.cmbCat.DisplayLayout.Override.HeaderAppearance = Appearance24
        Me.cmbCat.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbCat.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance25.BackColor = System.Drawing.SystemColors.Window
        Appearance25.BorderColor = System.Drawing.Color.Silver
        Me.cmbCat.DisplayLayout.Override.RowAppearance = Appearance25
        Me.cmbCat.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance18.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbCat.DisplayLayout.Override.TemplateAddRowAppearance = Appearance18
        Me.cmbCat.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbCat.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbCat.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbCat.Location = New System.Drawing.Point(124, 151)
        Me.cmbCat.Name = "cmbCat"
        Me.cmbCat.Size = New System.Drawing.Size(190, 22)
        Me.cmbCat.TabIndex = 5
        '
        'txtCheckoutLength
        '
        Me.txtCheckoutLength.Location = New System.Drawing.Point(504, 151)
        Me.txtCheckoutLength.Name = "txtCheckoutLength"
        Me.txtCheckoutLength.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtCheckoutLength.Size = New System.Drawing.Size(178, 21)
        Me.txtCheckoutLength.TabIndex = 6
        Me.txtCheckoutLength.Value = 1
        '
        'UltraLabel21
        '
        Me.UltraLabel21.Location = New System.Drawing.Point(688, 155)
        Me.UltraLabel21.Name = "UltraLabel21"
        Me.UltraLabel21.Size = New System.Drawing.Size(41, 23)
        Me.UltraLabel21.TabIndex = 48
        Me.UltraLabel21.Text = "day(s)"
        '
        'UltraLabel1
        '
        Appearance27.ForeColor = System.Drawing.Color.Red
        Me.UltraLabel1.Appearance = Appearance27
        Me.UltraLabel1.Location = New System.Drawing.Point(11, 17)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(72, 23)
        Me.UltraLabel1.TabIndex = 29
        Me.UltraLabel1.Text = "Item No :"
        '
        'txtAltItemNo
        '
        Me.txtAltItemNo.Location = New System.Drawing.Point(504, 13)
        Me.txtAltItemNo.Name = "txtAltItemNo"
        Me.txtAltItemNo.Size = New System.Drawing.Size(178, 21)
        Me.txtAltItemNo.TabIndex = 1
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(382, 17)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(68, 23)
        Me.UltraLabel2.TabIndex = 30
        Me.UltraLabel2.Text = "Alt Item No :"
        '
        'txtItem
        '
        Me.txtItem.Location = New System.Drawing.Point(124, 13)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(190, 21)
        Me.txtItem.TabIndex = 0
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(11, 44)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(72, 23)
        Me.UltraLabel3.TabIndex = 31
        Me.UltraLabel3.Text = "Description :"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(124, 40)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(558, 74)
        Me.txtDescription.TabIndex = 2
        '
        'UltraLabel4
        '
        Appearance28.ForeColor = System.Drawing.Color.Red
        Me.UltraLabel4.Appearance = Appearance28
        Me.UltraLabel4.Location = New System.Drawing.Point(10, 155)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(73, 23)
        Me.UltraLabel4.TabIndex = 32
        Me.UltraLabel4.Text = "Category :"
        '
        'UltraLabel5
        '
        Me.UltraLabel5.Location = New System.Drawing.Point(381, 155)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(107, 23)
        Me.UltraLabel5.TabIndex = 33
        Me.UltraLabel5.Text = "Checkout Length :"
        '
        'UltraLabel6
        '
        Me.UltraLabel6.Location = New System.Drawing.Point(10, 184)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(95, 23)
        Me.UltraLabel6.TabIndex = 34
        Me.UltraLabel6.Text = "Manufacturer :"
        '
        'UltraLabel7
        '
        Me.UltraLabel7.Location = New System.Drawing.Point(381, 184)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(71, 23)
        Me.UltraLabel7.TabIndex = 35
        Me.UltraLabel7.Text = "Supplier :"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.Panel2)
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(741, 568)
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.UltraGroupBox8)
        Me.Panel2.Controls.Add(Me.UltraGroupBox5)
        Me.Panel2.Location = New System.Drawing.Point(0, -2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(741, 571)
        Me.Panel2.TabIndex = 1
        '
        'UltraGroupBox8
        '
        Me.UltraGroupBox8.Controls.Add(Me.txtNotes)
        Me.UltraGroupBox8.Controls.Add(Me.UltraLabel20)
        Me.UltraGroupBox8.Location = New System.Drawing.Point(14, 168)
        Me.UltraGroupBox8.Name = "UltraGroupBox8"
        Me.UltraGroupBox8.Size = New System.Drawing.Size(722, 398)
        Me.UltraGroupBox8.TabIndex = 3
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(113, 16)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(594, 363)
        Me.txtNotes.TabIndex = 8
        '
        'UltraLabel20
        '
        Me.UltraLabel20.Location = New System.Drawing.Point(6, 11)
        Me.UltraLabel20.Name = "UltraLabel20"
        Me.UltraLabel20.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel20.TabIndex = 27
        Me.UltraLabel20.Text = "Notes :"
        '
        'UltraGroupBox5
        '
        Me.UltraGroupBox5.Controls.Add(Me.txtWeight)
        Me.UltraGroupBox5.Controls.Add(Me.txtHeight)
        Me.UltraGroupBox5.Controls.Add(Me.txtLength)
        Me.UltraGroupBox5.Controls.Add(Me.txtWidth)
        Me.UltraGroupBox5.Controls.Add(Me.txtWeightUnit)
        Me.UltraGroupBox5.Controls.Add(Me.txtDimensionUnit)
        Me.UltraGroupBox5.Controls.Add(Me.txtUnitMeasure)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel18)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel17)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel16)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel15)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel14)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel13)
        Me.UltraGroupBox5.Controls.Add(Me.UltraLabel12)
        Me.UltraGroupBox5.Location = New System.Drawing.Point(14, 14)
        Me.UltraGroupBox5.Name = "UltraGroupBox5"
        Me.UltraGroupBox5.Size = New System.Drawing.Size(722, 148)
        Me.UltraGroupBox5.TabIndex = 2
        Me.UltraGroupBox5.Text = "Measurements :"
        '
        'txtWeight
        '
        Me.txtWeight.Location = New System.Drawing.Point(469, 114)
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Double]
        Me.txtWeight.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtWeight.Size = New System.Drawing.Size(238, 21)
        Me.txtWeight.TabIndex = 7
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(469, 84)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Double]
        Me.txtHeight.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtHeight.Size = New System.Drawing.Size(238, 21)
        Me.txtHeight.TabIndex = 5
        '
        'txtLength
        '
        Me.txtLength.Location = New System.Drawing.Point(469, 54)
        Me.txtLength.Name = "txtLength"
        Me.txtLength.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Double]
        Me.txtLength.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtLength.Size = New System.Drawing.Size(238, 21)
        Me.txtLength.TabIndex = 3
        '
        'txtWidth
        '
        Me.txtWidth.Location = New System.Drawing.Point(113, 84)
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Double]
        Me.txtWidth.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtWidth.Size = New System.Drawing.Size(237, 21)
        Me.txtWidth.TabIndex = 4
        '
        'txtWeightUnit
        '
        Me.txtWeightUnit.Location = New System.Drawing.Point(113, 114)
        Me.txtWeightUnit.Name = "txtWeightUnit"
        Me.txtWeightUnit.Size = New System.Drawing.Size(237, 21)
        Me.txtWeightUnit.TabIndex = 6
        '
        'txtDimensionUnit
        '
        Me.txtDimensionUnit.Location = New System.Drawing.Point(113, 54)
        Me.txtDimensionUnit.Name = "txtDimensionUnit"
        Me.txtDimensionUnit.Size = New System.Drawing.Size(237, 21)
        Me.txtDimensionUnit.TabIndex = 2
        '
        'txtUnitMeasure
        '
        Me.txtUnitMeasure.Location = New System.Drawing.Point(112, 24)
        Me.txtUnitMeasure.Name = "txtUnitMeasure"
        Me.txtUnitMeasure.Size = New System.Drawing.Size(238, 21)
        Me.txtUnitMeasure.TabIndex = 1
        '
        'UltraLabel18
        '
        Me.UltraLabel18.Location = New System.Drawing.Point(394, 118)
        Me.UltraLabel18.Name = "UltraLabel18"
        Me.UltraLabel18.Size = New System.Drawing.Size(55, 23)
        Me.UltraLabel18.TabIndex = 6
        Me.UltraLabel18.Text = "Weight :"
        '
        'UltraLabel17
        '
        Me.UltraLabel17.Location = New System.Drawing.Point(7, 118)
        Me.UltraLabel17.Name = "UltraLabel17"
        Me.UltraLabel17.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel17.TabIndex = 5
        Me.UltraLabel17.Text = "Weight Unit :"
        '
        'UltraLabel16
        '
        Me.UltraLabel16.Location = New System.Drawing.Point(394, 88)
        Me.UltraLabel16.Name = "UltraLabel16"
        Me.UltraLabel16.Size = New System.Drawing.Size(55, 23)
        Me.UltraLabel16.TabIndex = 4
        Me.UltraLabel16.Text = "Height :"
        '
        'UltraLabel15
        '
        Me.UltraLabel15.Location = New System.Drawing.Point(7, 88)
        Me.UltraLabel15.Name = "UltraLabel15"
        Me.UltraLabel15.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel15.TabIndex = 3
        Me.UltraLabel15.Text = "Width :"
        '
        'UltraLabel14
        '
        Me.UltraLabel14.Location = New System.Drawing.Point(394, 58)
        Me.UltraLabel14.Name = "UltraLabel14"
        Me.UltraLabel14.Size = New System.Drawing.Size(55, 23)
        Me.UltraLabel14.TabIndex = 2
        Me.UltraLabel14.Text = "Length :"
        '
        'UltraLabel13
        '
        Me.UltraLabel13.Location = New System.Drawing.Point(7, 58)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel13.TabIndex = 1
        Me.UltraLabel13.Text = "Dimension Unit :"
        '
        'UltraLabel12
        '
        Me.UltraLabel12.Location = New System.Drawing.Point(6, 28)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel12.TabIndex = 0
        Me.UltraLabel12.Text = "Unit Of Measure :"
        '
        'UltraTabPageControl4
        '
        Me.UltraTabPageControl4.Controls.Add(Me.picItem)
        Me.UltraTabPageControl4.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl4.Name = "UltraTabPageControl4"
        Me.UltraTabPageControl4.Size = New System.Drawing.Size(741, 568)
        '
        'picItem
        '
        Me.picItem.BorderShadowColor = System.Drawing.Color.Empty
        Me.picItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picItem.Location = New System.Drawing.Point(0, 0)
        Me.picItem.Name = "picItem"
        Me.picItem.Size = New System.Drawing.Size(741, 568)
        Me.picItem.TabIndex = 0
        '
        'UltraTabPageControl3
        '
        Me.UltraTabPageControl3.Controls.Add(Me.gridNav)
        Me.UltraTabPageControl3.Controls.Add(Me.dg)
        Me.UltraTabPageControl3.Enabled = False
        Me.UltraTabPageControl3.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl3.Name = "UltraTabPageControl3"
        Me.UltraTabPageControl3.Size = New System.Drawing.Size(741, 568)
        '
        'gridNav
        '
        Me.gridNav.Location = New System.Drawing.Point(3, 529)
        Me.gridNav.MyGrid = Nothing
        Me.gridNav.Name = "gridNav"
        Me.gridNav.Size = New System.Drawing.Size(240, 35)
        Me.gridNav.TabIndex = 39
        '
        'dg
        '
        Me.dg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dg.DisplayLayout.Appearance = Appearance1
        Me.dg.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dg.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dg.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance41.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance41.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance41.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance41.BorderColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.GroupByBox.Appearance = Appearance41
        Appearance30.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dg.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance30
        Me.dg.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance2.BackColor2 = System.Drawing.SystemColors.Control
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance2.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dg.DisplayLayout.GroupByBox.PromptAppearance = Appearance2
        Me.dg.DisplayLayout.MaxColScrollRegions = 1
        Me.dg.DisplayLayout.MaxRowScrollRegions = 1
        Appearance40.BackColor = System.Drawing.SystemColors.Window
        Appearance40.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dg.DisplayLayout.Override.ActiveCellAppearance = Appearance40
        Appearance43.BackColor = System.Drawing.SystemColors.Highlight
        Appearance43.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dg.DisplayLayout.Override.ActiveRowAppearance = Appearance43
        Me.dg.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dg.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dg.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.dg.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dg.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance33.BackColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.Override.CardAreaAppearance = Appearance33
        Appearance35.BorderColor = System.Drawing.Color.Silver
        Appearance35.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dg.DisplayLayout.Override.CellAppearance = Appearance35
        Me.dg.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dg.DisplayLayout.Override.CellPadding = 0
        Appearance36.BackColor = System.Drawing.SystemColors.Control
        Appearance36.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance36.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance36.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance36.BorderColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.Override.GroupByRowAppearance = Appearance36
        Appearance37.ForeColor = System.Drawing.Color.Red
        Appearance37.TextHAlignAsString = "Left"
        Me.dg.DisplayLayout.Override.HeaderAppearance = Appearance37
        Me.dg.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dg.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance42.BackColor = System.Drawing.SystemColors.Window
        Appearance42.BorderColor = System.Drawing.Color.Silver
        Me.dg.DisplayLayout.Override.RowAppearance = Appearance42
        Me.dg.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        Me.dg.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance44.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dg.DisplayLayout.Override.TemplateAddRowAppearance = Appearance44
        Me.dg.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dg.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dg.Location = New System.Drawing.Point(3, 3)
        Me.dg.Name = "dg"
        Me.dg.Size = New System.Drawing.Size(735, 522)
        Me.dg.TabIndex = 38
        Me.dg.Text = "UltraGrid1"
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.UltraTabControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UltraExplorerBar1)
        Me.SplitContainer1.Size = New System.Drawing.Size(939, 613)
        Me.SplitContainer1.SplitterDistance = 764
        Me.SplitContainer1.TabIndex = 0
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl3)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl4)
        Me.UltraTabControl1.Location = New System.Drawing.Point(12, 12)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(745, 594)
        Me.UltraTabControl1.TabIndex = 100
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "General Information"
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Additional Information"
        UltraTab4.TabPage = Me.UltraTabPageControl4
        UltraTab4.Text = "Picture"
        UltraTab3.TabPage = Me.UltraTabPageControl3
        UltraTab3.Text = "Items"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2, UltraTab4, UltraTab3})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(741, 568)
        '
        'UltraExplorerBar1
        '
        Me.UltraExplorerBar1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        UltraExplorerBarItem1.Key = "Save"
        Appearance38.Image = Global.My.Resources.Resources.SelectSave
        UltraExplorerBarItem1.Settings.AppearancesLarge.Appearance = Appearance38
        UltraExplorerBarItem1.Text = "Save"
        UltraExplorerBarItem2.Key = "Exit"
        Appearance39.Image = Global.My.Resources.Resources.SelectLogout
        UltraExplorerBarItem2.Settings.AppearancesLarge.Appearance = Appearance39
        UltraExplorerBarItem2.Text = "Exit"
        UltraExplorerBarItem4.Key = "Print Label"
        Appearance45.Image = Global.My.Resources.Resources.SelectReport
        UltraExplorerBarItem4.Settings.AppearancesLarge.Appearance = Appearance45
        UltraExplorerBarItem4.Text = "Print Label"
        UltraExplorerBarGroup1.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem1, UltraExplorerBarItem2, UltraExplorerBarItem4})
        UltraExplorerBarGroup1.Key = "Item"
        UltraExplorerBarGroup1.Text = "Item"
        UltraExplorerBarItem8.Key = "Add"
        Appearance47.Image = Global.My.Resources.Resources.SelectAdd
        UltraExplorerBarItem8.Settings.AppearancesLarge.Appearance = Appearance47
        UltraExplorerBarItem8.Text = "Add"
        UltraExplorerBarItem7.Key = "Delete"
        Appearance51.Image = Global.My.Resources.Resources.SelectDelete
        UltraExplorerBarItem7.Settings.AppearancesLarge.Appearance = Appearance51
        UltraExplorerBarItem7.Text = "Delete"
        UltraExplorerBarGroup2.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem8, UltraExplorerBarItem7})
        UltraExplorerBarGroup2.Key = "Picture"
        UltraExplorerBarGroup2.Text = "Picture"
        UltraExplorerBarGroup3.Enabled = False
        UltraExplorerBarItem3.Key = "Add"
        Appearance46.Image = Global.My.Resources.Resources.SelectAdd
        UltraExplorerBarItem3.Settings.AppearancesLarge.Appearance = Appearance46
        UltraExplorerBarItem3.Text = "Add"
        UltraExplorerBarItem5.Key = "Remove"
        Appearance48.Image = Global.My.Resources.Resources.SelectDelete
        UltraExplorerBarItem5.Settings.AppearancesLarge.Appearance = Appearance48
        UltraExplorerBarItem5.Text = "Remove"
        UltraExplorerBarItem6.Key = "Exit"
        Appearance49.Image = Global.My.Resources.Resources.SelectLogout
        UltraExplorerBarItem6.Settings.AppearancesLarge.Appearance = Appearance49
        UltraExplorerBarItem6.Text = "Exit"
        UltraExplorerBarGroup3.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem3, UltraExplorerBarItem5, UltraExplorerBarItem6})
        UltraExplorerBarGroup3.Key = "Items"
        UltraExplorerBarGroup3.Text = "Items"
        Me.UltraExplorerBar1.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3})
        Me.UltraExplorerBar1.ImageSizeLarge = New System.Drawing.Size(52, 52)
        Me.UltraExplorerBar1.Location = New System.Drawing.Point(4, 4)
        Me.UltraExplorerBar1.Name = "UltraExplorerBar1"
        Me.UltraExplorerBar1.Size = New System.Drawing.Size(160, 602)
        Me.UltraExplorerBar1.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.Listbar
        Me.UltraExplorerBar1.TabIndex = 0
        '
        'frmItemAddEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(939, 613)
        Me.ControlBox = False
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmItemAddEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add / Edit Item"
        Me.UltraTabPageControl1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.chkInactive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox7.ResumeLayout(False)
        Me.UltraGroupBox7.PerformLayout()
        CType(Me.curCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbTax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalePriceLevel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalePriceLevel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalePriceLevel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalePriceLevel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSalePriceLevel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.curSalePrice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.curAvgCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox3.ResumeLayout(False)
        CType(Me.chkCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        CType(Me.chkDateCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPallet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSerialNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox6.ResumeLayout(False)
        Me.UltraGroupBox6.PerformLayout()
        CType(Me.txtCatNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSupplierPartNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtManufacturer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCheckoutLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAltItemNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDescription, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.UltraGroupBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox8.ResumeLayout(False)
        Me.UltraGroupBox8.PerformLayout()
        CType(Me.txtNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox5.ResumeLayout(False)
        Me.UltraGroupBox5.PerformLayout()
        CType(Me.txtWeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWeightUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDimensionUnit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtUnitMeasure, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl4.ResumeLayout(False)
        Me.UltraTabPageControl3.ResumeLayout(False)
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
