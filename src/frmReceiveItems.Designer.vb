<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceiveItems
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
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReceiveItems))
        Me.btnReceive = New Infragistics.Win.Misc.UltraButton()
        Me.btnExit = New Infragistics.Win.Misc.UltraButton()
        Me.UltraGroupBox3 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtNote = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblMessage = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtQty = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.btnShowAvailability = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtLot = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtPallet = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmbDateCode = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.lblDateCode = New Infragistics.Win.Misc.UltraLabel()
        Me.btnLot = New Infragistics.Win.Misc.UltraButton()
        Me.lblLot = New Infragistics.Win.Misc.UltraLabel()
        Me.btnPallet = New Infragistics.Win.Misc.UltraButton()
        Me.lblPallet = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSerialNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblSerialNumber = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox6 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtPONumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.btnPONumber = New Infragistics.Win.Misc.UltraButton()
        Me.lblPONumber = New Infragistics.Win.Misc.UltraLabel()
        Me.btnCustomer = New Infragistics.Win.Misc.UltraButton()
        Me.btnSupplier = New Infragistics.Win.Misc.UltraButton()
        Me.txtCustomer = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtSupplier = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblCustomer = New Infragistics.Win.Misc.UltraLabel()
        Me.lblSupplier = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox7 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.btnPOSelect = New Infragistics.Win.Misc.UltraButton()
        Me.cmbPO = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblReceivedBy = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbReceivedDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.btnItem = New Infragistics.Win.Misc.UltraButton()
        Me.txtItem = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblLocation = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox3.SuspendLayout()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.txtQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.txtLot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPallet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDateCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSerialNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox6.SuspendLayout()
        CType(Me.txtPONumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox7.SuspendLayout()
        CType(Me.cmbPO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbReceivedDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnReceive
        '
        Me.btnReceive.Location = New System.Drawing.Point(408, 580)
        Me.btnReceive.Name = "btnReceive"
        Me.btnReceive.Size = New System.Drawing.Size(100, 30)
        Me.btnReceive.TabIndex = 18
        Me.btnReceive.Text = "Receive "
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(520, 580)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 30)
        Me.btnExit.TabIndex = 19
        Me.btnExit.Text = "Exit"
        '
        'UltraGroupBox3
        '
        Me.UltraGroupBox3.Controls.Add(Me.txtNote)
        Me.UltraGroupBox3.Controls.Add(Me.UltraLabel6)
        Me.UltraGroupBox3.Location = New System.Drawing.Point(13, 424)
        Me.UltraGroupBox3.Name = "UltraGroupBox3"
        Me.UltraGroupBox3.Size = New System.Drawing.Size(608, 110)
        Me.UltraGroupBox3.TabIndex = 4
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(98, 15)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(461, 80)
        Me.txtNote.TabIndex = 17
        '
        'UltraLabel6
        '
        Me.UltraLabel6.Location = New System.Drawing.Point(8, 15)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(47, 23)
        Me.UltraLabel6.TabIndex = 12
        Me.UltraLabel6.Text = "Note :"
        '
        'lblMessage
        '
        Appearance11.ForeColor = System.Drawing.Color.Red
        Appearance11.TextHAlignAsString = "Right"
        Me.lblMessage.Appearance = Appearance11
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.Location = New System.Drawing.Point(12, 551)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(608, 23)
        Me.lblMessage.TabIndex = 14
        Me.lblMessage.Visible = False
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.txtQty)
        Me.UltraGroupBox1.Controls.Add(Me.btnShowAvailability)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel5)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel2)
        Me.UltraGroupBox1.Location = New System.Drawing.Point(12, 348)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(608, 70)
        Me.UltraGroupBox1.TabIndex = 3
        Me.UltraGroupBox1.Text = "Quantity"
        '
        'txtQty
        '
        Me.txtQty.Location = New System.Drawing.Point(420, 25)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtQty.Size = New System.Drawing.Size(140, 21)
        Me.txtQty.TabIndex = 0
        '
        'btnShowAvailability
        '
        Me.btnShowAvailability.Location = New System.Drawing.Point(99, 24)
        Me.btnShowAvailability.Name = "btnShowAvailability"
        Me.btnShowAvailability.Size = New System.Drawing.Size(148, 23)
        Me.btnShowAvailability.TabIndex = 9
        Me.btnShowAvailability.Text = "Show Quantity"
        '
        'UltraLabel5
        '
        Me.UltraLabel5.Location = New System.Drawing.Point(314, 29)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(81, 23)
        Me.UltraLabel5.TabIndex = 1
        Me.UltraLabel5.Text = "Received :"
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(9, 29)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(65, 23)
        Me.UltraLabel2.TabIndex = 0
        Me.UltraLabel2.Text = "Available :"
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.Controls.Add(Me.txtLot)
        Me.UltraGroupBox2.Controls.Add(Me.txtPallet)
        Me.UltraGroupBox2.Controls.Add(Me.cmbDateCode)
        Me.UltraGroupBox2.Controls.Add(Me.lblDateCode)
        Me.UltraGroupBox2.Controls.Add(Me.btnLot)
        Me.UltraGroupBox2.Controls.Add(Me.lblLot)
        Me.UltraGroupBox2.Controls.Add(Me.btnPallet)
        Me.UltraGroupBox2.Controls.Add(Me.lblPallet)
        Me.UltraGroupBox2.Controls.Add(Me.txtSerialNumber)
        Me.UltraGroupBox2.Controls.Add(Me.lblSerialNumber)
        Me.UltraGroupBox2.Location = New System.Drawing.Point(12, 248)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(608, 94)
        Me.UltraGroupBox2.TabIndex = 1
        Me.UltraGroupBox2.Text = "Track By"
        '
        'txtLot
        '
        Me.txtLot.Enabled = False
        Me.txtLot.Location = New System.Drawing.Point(420, 53)
        Me.txtLot.Name = "txtLot"
        Me.txtLot.Size = New System.Drawing.Size(140, 21)
        Me.txtLot.TabIndex = 40
        '
        'txtPallet
        '
        Me.txtPallet.Enabled = False
        Me.txtPallet.Location = New System.Drawing.Point(99, 53)
        Me.txtPallet.Name = "txtPallet"
        Me.txtPallet.Size = New System.Drawing.Size(148, 21)
        Me.txtPallet.TabIndex = 39
        '
        'cmbDateCode
        '
        Me.cmbDateCode.Enabled = False
        Me.cmbDateCode.Location = New System.Drawing.Point(420, 26)
        Me.cmbDateCode.Name = "cmbDateCode"
        Me.cmbDateCode.Size = New System.Drawing.Size(140, 21)
        Me.cmbDateCode.TabIndex = 38
        Me.cmbDateCode.Value = Nothing
        '
        'lblDateCode
        '
        Me.lblDateCode.Location = New System.Drawing.Point(314, 30)
        Me.lblDateCode.Name = "lblDateCode"
        Me.lblDateCode.Size = New System.Drawing.Size(81, 23)
        Me.lblDateCode.TabIndex = 21
        Me.lblDateCode.Text = "Date Code :"
        '
        'btnLot
        '
        Me.btnLot.Enabled = False
        Me.btnLot.Location = New System.Drawing.Point(564, 53)
        Me.btnLot.Name = "btnLot"
        Me.btnLot.Size = New System.Drawing.Size(29, 23)
        Me.btnLot.TabIndex = 17
        Me.btnLot.Text = "..."
        '
        'lblLot
        '
        Me.lblLot.Location = New System.Drawing.Point(314, 58)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(53, 23)
        Me.lblLot.TabIndex = 18
        Me.lblLot.Text = "Lot :"
        '
        'btnPallet
        '
        Me.btnPallet.Enabled = False
        Me.btnPallet.Location = New System.Drawing.Point(253, 53)
        Me.btnPallet.Name = "btnPallet"
        Me.btnPallet.Size = New System.Drawing.Size(29, 23)
        Me.btnPallet.TabIndex = 15
        Me.btnPallet.Text = "..."
        '
        'lblPallet
        '
        Me.lblPallet.Location = New System.Drawing.Point(9, 58)
        Me.lblPallet.Name = "lblPallet"
        Me.lblPallet.Size = New System.Drawing.Size(46, 23)
        Me.lblPallet.TabIndex = 6
        Me.lblPallet.Text = "Pallet :"
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.Enabled = False
        Me.txtSerialNumber.Location = New System.Drawing.Point(99, 26)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(148, 21)
        Me.txtSerialNumber.TabIndex = 12
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.Location = New System.Drawing.Point(9, 30)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(89, 23)
        Me.lblSerialNumber.TabIndex = 0
        Me.lblSerialNumber.Text = "Serial Number :"
        '
        'UltraGroupBox6
        '
        Me.UltraGroupBox6.Controls.Add(Me.txtPONumber)
        Me.UltraGroupBox6.Controls.Add(Me.btnPONumber)
        Me.UltraGroupBox6.Controls.Add(Me.lblPONumber)
        Me.UltraGroupBox6.Controls.Add(Me.btnCustomer)
        Me.UltraGroupBox6.Controls.Add(Me.btnSupplier)
        Me.UltraGroupBox6.Controls.Add(Me.txtCustomer)
        Me.UltraGroupBox6.Controls.Add(Me.txtSupplier)
        Me.UltraGroupBox6.Controls.Add(Me.lblCustomer)
        Me.UltraGroupBox6.Controls.Add(Me.lblSupplier)
        Me.UltraGroupBox6.Location = New System.Drawing.Point(12, 121)
        Me.UltraGroupBox6.Name = "UltraGroupBox6"
        Me.UltraGroupBox6.Size = New System.Drawing.Size(608, 121)
        Me.UltraGroupBox6.TabIndex = 2
        Me.UltraGroupBox6.Text = "Requirement"
        '
        'txtPONumber
        '
        Me.txtPONumber.Enabled = False
        Me.txtPONumber.Location = New System.Drawing.Point(99, 24)
        Me.txtPONumber.Name = "txtPONumber"
        Me.txtPONumber.Size = New System.Drawing.Size(148, 21)
        Me.txtPONumber.TabIndex = 74
        '
        'btnPONumber
        '
        Me.btnPONumber.Enabled = False
        Me.btnPONumber.Location = New System.Drawing.Point(255, 23)
        Me.btnPONumber.Name = "btnPONumber"
        Me.btnPONumber.Size = New System.Drawing.Size(29, 23)
        Me.btnPONumber.TabIndex = 73
        Me.btnPONumber.Text = "..."
        '
        'lblPONumber
        '
        Me.lblPONumber.Location = New System.Drawing.Point(9, 28)
        Me.lblPONumber.Name = "lblPONumber"
        Me.lblPONumber.Size = New System.Drawing.Size(73, 23)
        Me.lblPONumber.TabIndex = 72
        Me.lblPONumber.Text = "PO Number :"
        '
        'btnCustomer
        '
        Me.btnCustomer.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCustomer.Enabled = False
        Me.btnCustomer.Location = New System.Drawing.Point(255, 82)
        Me.btnCustomer.Name = "btnCustomer"
        Me.btnCustomer.Size = New System.Drawing.Size(29, 23)
        Me.btnCustomer.TabIndex = 71
        Me.btnCustomer.Text = "..."
        '
        'btnSupplier
        '
        Me.btnSupplier.Enabled = False
        Me.btnSupplier.Location = New System.Drawing.Point(255, 53)
        Me.btnSupplier.Name = "btnSupplier"
        Me.btnSupplier.Size = New System.Drawing.Size(29, 23)
        Me.btnSupplier.TabIndex = 70
        Me.btnSupplier.Text = "..."
        '
        'txtCustomer
        '
        Me.txtCustomer.Enabled = False
        Me.txtCustomer.Location = New System.Drawing.Point(99, 83)
        Me.txtCustomer.Name = "txtCustomer"
        Me.txtCustomer.Size = New System.Drawing.Size(148, 21)
        Me.txtCustomer.TabIndex = 54
        '
        'txtSupplier
        '
        Me.txtSupplier.Enabled = False
        Me.txtSupplier.Location = New System.Drawing.Point(99, 54)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.Size = New System.Drawing.Size(148, 21)
        Me.txtSupplier.TabIndex = 53
        '
        'lblCustomer
        '
        Me.lblCustomer.Location = New System.Drawing.Point(9, 87)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(65, 23)
        Me.lblCustomer.TabIndex = 1
        Me.lblCustomer.Text = "Customer :"
        '
        'lblSupplier
        '
        Me.lblSupplier.Location = New System.Drawing.Point(9, 58)
        Me.lblSupplier.Name = "lblSupplier"
        Me.lblSupplier.Size = New System.Drawing.Size(65, 23)
        Me.lblSupplier.TabIndex = 0
        Me.lblSupplier.Text = "Supplier :"
        '
        'UltraGroupBox7
        '
        Me.UltraGroupBox7.Controls.Add(Me.btnPOSelect)
        Me.UltraGroupBox7.Controls.Add(Me.cmbPO)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel1)
        Me.UltraGroupBox7.Controls.Add(Me.lblReceivedBy)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel3)
        Me.UltraGroupBox7.Controls.Add(Me.cmbReceivedDate)
        Me.UltraGroupBox7.Controls.Add(Me.btnItem)
        Me.UltraGroupBox7.Controls.Add(Me.txtItem)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel8)
        Me.UltraGroupBox7.Controls.Add(Me.UltraLabel12)
        Me.UltraGroupBox7.Location = New System.Drawing.Point(12, 41)
        Me.UltraGroupBox7.Name = "UltraGroupBox7"
        Me.UltraGroupBox7.Size = New System.Drawing.Size(608, 74)
        Me.UltraGroupBox7.TabIndex = 0
        '
        'btnPOSelect
        '
        Me.btnPOSelect.Location = New System.Drawing.Point(255, 38)
        Me.btnPOSelect.Name = "btnPOSelect"
        Me.btnPOSelect.Size = New System.Drawing.Size(31, 23)
        Me.btnPOSelect.TabIndex = 46
        Me.btnPOSelect.TabStop = False
        Me.btnPOSelect.Text = "..."
        '
        'cmbPO
        '
        Appearance3.BackColor = System.Drawing.SystemColors.Window
        Appearance3.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cmbPO.DisplayLayout.Appearance = Appearance3
        Me.cmbPO.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cmbPO.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance4.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance4.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance4.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPO.DisplayLayout.GroupByBox.Appearance = Appearance4
        Appearance5.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPO.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance5
        Me.cmbPO.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance6.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance6.BackColor2 = System.Drawing.SystemColors.Control
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance6.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cmbPO.DisplayLayout.GroupByBox.PromptAppearance = Appearance6
        Me.cmbPO.DisplayLayout.MaxColScrollRegions = 1
        Me.cmbPO.DisplayLayout.MaxRowScrollRegions = 1
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Appearance7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmbPO.DisplayLayout.Override.ActiveCellAppearance = Appearance7
        Appearance8.BackColor = System.Drawing.SystemColors.Highlight
        Appearance8.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmbPO.DisplayLayout.Override.ActiveRowAppearance = Appearance8
        Me.cmbPO.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cmbPO.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance9.BackColor = System.Drawing.SystemColors.Window
        Me.cmbPO.DisplayLayout.Override.CardAreaAppearance = Appearance9
        Appearance1.BorderColor = System.Drawing.Color.Silver
        Appearance1.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cmbPO.DisplayLayout.Override.CellAppearance = Appearance1
        Me.cmbPO.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cmbPO.DisplayLayout.Override.CellPadding = 0
        Appearance2.BackColor = System.Drawing.SystemColors.Control
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.cmbPO.DisplayLayout.Override.GroupByRowAppearance = Appearance2
        Appearance10.TextHAlignAsString = "Left"
        Me.cmbPO.DisplayLayout.Override.HeaderAppearance = Appearance10
        Me.cmbPO.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cmbPO.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance14.BackColor = System.Drawing.SystemColors.Window
        Appearance14.BorderColor = System.Drawing.Color.Silver
        Me.cmbPO.DisplayLayout.Override.RowAppearance = Appearance14
        Me.cmbPO.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance15.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmbPO.DisplayLayout.Override.TemplateAddRowAppearance = Appearance15
        Me.cmbPO.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cmbPO.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cmbPO.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cmbPO.Enabled = False
        Me.cmbPO.Location = New System.Drawing.Point(99, 39)
        Me.cmbPO.Name = "cmbPO"
        Me.cmbPO.Size = New System.Drawing.Size(148, 22)
        Me.cmbPO.TabIndex = 45
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(9, 43)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(89, 23)
        Me.UltraLabel1.TabIndex = 44
        Me.UltraLabel1.Text = "PO Number :"
        '
        'lblReceivedBy
        '
        Me.lblReceivedBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReceivedBy.Location = New System.Drawing.Point(420, 43)
        Me.lblReceivedBy.Name = "lblReceivedBy"
        Me.lblReceivedBy.Size = New System.Drawing.Size(140, 23)
        Me.lblReceivedBy.TabIndex = 43
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(314, 43)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(81, 23)
        Me.UltraLabel3.TabIndex = 40
        Me.UltraLabel3.Text = "Received By :"
        '
        'cmbReceivedDate
        '
        Me.cmbReceivedDate.Location = New System.Drawing.Point(420, 12)
        Me.cmbReceivedDate.Name = "cmbReceivedDate"
        Me.cmbReceivedDate.Size = New System.Drawing.Size(140, 21)
        Me.cmbReceivedDate.TabIndex = 39
        Me.cmbReceivedDate.TabStop = False
        '
        'btnItem
        '
        Me.btnItem.Location = New System.Drawing.Point(255, 11)
        Me.btnItem.Name = "btnItem"
        Me.btnItem.Size = New System.Drawing.Size(31, 23)
        Me.btnItem.TabIndex = 18
        Me.btnItem.TabStop = False
        Me.btnItem.Text = "..."
        '
        'txtItem
        '
        Me.txtItem.Location = New System.Drawing.Point(99, 13)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(148, 21)
        Me.txtItem.TabIndex = 17
        '
        'UltraLabel8
        '
        Me.UltraLabel8.Location = New System.Drawing.Point(314, 16)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(93, 23)
        Me.UltraLabel8.TabIndex = 16
        Me.UltraLabel8.Text = "Received Date :"
        '
        'UltraLabel12
        '
        Appearance12.ForeColor = System.Drawing.Color.Red
        Me.UltraLabel12.Appearance = Appearance12
        Me.UltraLabel12.Location = New System.Drawing.Point(9, 16)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(73, 23)
        Me.UltraLabel12.TabIndex = 0
        Me.UltraLabel12.Text = "Item No :"
        '
        'lblLocation
        '
        Appearance13.ForeColor = System.Drawing.Color.Red
        Appearance13.TextHAlignAsString = "Right"
        Me.lblLocation.Appearance = Appearance13
        Me.lblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblLocation.Location = New System.Drawing.Point(13, 12)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(608, 23)
        Me.lblLocation.TabIndex = 21
        Me.lblLocation.Visible = False
        '
        'frmReceiveItems
        '
        Me.AcceptButton = Me.btnReceive
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(632, 625)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.UltraGroupBox7)
        Me.Controls.Add(Me.UltraGroupBox6)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Controls.Add(Me.UltraGroupBox2)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.UltraGroupBox3)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnReceive)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReceiveItems"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Receive"
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox3.ResumeLayout(False)
        Me.UltraGroupBox3.PerformLayout()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.txtQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        Me.UltraGroupBox2.PerformLayout()
        CType(Me.txtLot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPallet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDateCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSerialNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox6.ResumeLayout(False)
        Me.UltraGroupBox6.PerformLayout()
        CType(Me.txtPONumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCustomer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox7.ResumeLayout(False)
        Me.UltraGroupBox7.PerformLayout()
        CType(Me.cmbPO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbReceivedDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnReceive As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnExit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraGroupBox3 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txtNote As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblMessage As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents btnShowAvailability As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txtLot As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtPallet As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents cmbDateCode As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents lblDateCode As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnLot As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblLot As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnPallet As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblPallet As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSerialNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblSerialNumber As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtQty As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UltraGroupBox6 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lblSupplier As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblCustomer As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnCustomer As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnSupplier As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtCustomer As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtSupplier As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraGroupBox7 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbReceivedDate As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents btnItem As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtItem As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPONumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnPONumber As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblPONumber As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblReceivedBy As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbPO As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents btnPOSelect As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblLocation As Infragistics.Win.Misc.UltraLabel
End Class
