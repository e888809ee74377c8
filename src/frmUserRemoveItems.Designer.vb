<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserRemoveItems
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
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5a As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5b As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserRemoveItems))
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblItemDescription = New Infragistics.Win.Misc.UltraLabel()
        Me.lbl = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbRemovedDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.btnItem = New Infragistics.Win.Misc.UltraButton()
        Me.txtItem = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnRemove = New Infragistics.Win.Misc.UltraButton()
        Me.UltraGroupBox3 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtNote = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblMessage = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox4 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtQty = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.btnShowAvailability = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox5 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.btnSerialNumber = New Infragistics.Win.Misc.UltraButton()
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
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtSite = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtFirstName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtJob = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.btnJob = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtLocation = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dg = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.btnAdd = New Infragistics.Win.Misc.UltraButton()
        Me.btnDelete = New Infragistics.Win.Misc.UltraButton()
        Me.lblError = New Infragistics.Win.Misc.UltraLabel()
        Me.btnRefreshScanner = New Infragistics.Win.Misc.UltraButton()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.cmbRemovedDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox3.SuspendLayout()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox4.SuspendLayout()
        CType(Me.txtQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox5.SuspendLayout()
        CType(Me.txtLot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPallet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDateCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSerialNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.txtSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJob, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraGroupBox1.Controls.Add(Me.lblItemDescription)
        Me.UltraGroupBox1.Controls.Add(Me.lbl)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel4)
        Me.UltraGroupBox1.Controls.Add(Me.cmbRemovedDate)
        Me.UltraGroupBox1.Controls.Add(Me.btnItem)
        Me.UltraGroupBox1.Controls.Add(Me.txtItem)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel6)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel1)
        Me.UltraGroupBox1.Location = New System.Drawing.Point(9, 55)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(999, 93)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.Text = "Item"
        '
        'lblItemDescription
        '
        Me.lblItemDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.TextHAlignAsString = "Center"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblItemDescription.Appearance = Appearance1
        Me.lblItemDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblItemDescription.Location = New System.Drawing.Point(9, 53)
        Me.lblItemDescription.Name = "lblItemDescription"
        Me.lblItemDescription.Size = New System.Drawing.Size(497, 34)
        Me.lblItemDescription.TabIndex = 43
        '
        'lbl
        '
        Me.lbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lbl.Location = New System.Drawing.Point(628, 53)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(365, 23)
        Me.lbl.TabIndex = 42
        '
        'UltraLabel4
        '
        Me.UltraLabel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraLabel4.AutoSize = True
        Me.UltraLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel4.Location = New System.Drawing.Point(513, 53)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(109, 21)
        Me.UltraLabel4.TabIndex = 40
        Me.UltraLabel4.Text = "Removed By :"
        '
        'cmbRemovedDate
        '
        Me.cmbRemovedDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbRemovedDate.Enabled = False
        Me.cmbRemovedDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmbRemovedDate.Location = New System.Drawing.Point(628, 19)
        Me.cmbRemovedDate.Name = "cmbRemovedDate"
        Me.cmbRemovedDate.Size = New System.Drawing.Size(244, 28)
        Me.cmbRemovedDate.TabIndex = 39
        Me.cmbRemovedDate.TabStop = False
        '
        'btnItem
        '
        Me.btnItem.Location = New System.Drawing.Point(345, 19)
        Me.btnItem.Name = "btnItem"
        Me.btnItem.Size = New System.Drawing.Size(114, 29)
        Me.btnItem.TabIndex = 1
        Me.btnItem.TabStop = False
        Me.btnItem.Text = "..."
        Me.btnItem.Visible = False
        '
        'txtItem
        '
        Me.txtItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtItem.Location = New System.Drawing.Point(109, 19)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(230, 28)
        Me.txtItem.TabIndex = 0
        '
        'UltraLabel6
        '
        Me.UltraLabel6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraLabel6.AutoSize = True
        Me.UltraLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel6.Location = New System.Drawing.Point(498, 23)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(124, 21)
        Me.UltraLabel6.TabIndex = 16
        Me.UltraLabel6.Text = "Removed Date :"
        '
        'UltraLabel1
        '
        Appearance23.ForeColor = System.Drawing.Color.Red
        Me.UltraLabel1.Appearance = Appearance23
        Me.UltraLabel1.AutoSize = True
        Me.UltraLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel1.Location = New System.Drawing.Point(31, 23)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(72, 21)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "Item No :"
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Location = New System.Drawing.Point(890, 594)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(120, 50)
        Me.btnRemove.TabIndex = 7
        Me.btnRemove.Text = "Remove"
        '
        'UltraGroupBox3
        '
        Me.UltraGroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraGroupBox3.Controls.Add(Me.txtNote)
        Me.UltraGroupBox3.Controls.Add(Me.UltraLabel7)
        Me.UltraGroupBox3.Location = New System.Drawing.Point(9, 367)
        Me.UltraGroupBox3.Name = "UltraGroupBox3"
        Me.UltraGroupBox3.Size = New System.Drawing.Size(999, 62)
        Me.UltraGroupBox3.TabIndex = 4
        Me.UltraGroupBox3.Text = "Note"
        '
        'txtNote
        '
        Me.txtNote.AcceptsReturn = True
        Me.txtNote.AcceptsTab = True
        Me.txtNote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtNote.Location = New System.Drawing.Point(65, 19)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(928, 37)
        Me.txtNote.TabIndex = 0
        '
        'UltraLabel7
        '
        Me.UltraLabel7.AutoSize = True
        Me.UltraLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel7.Location = New System.Drawing.Point(9, 19)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(50, 21)
        Me.UltraLabel7.TabIndex = 12
        Me.UltraLabel7.Text = "Note :"
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance7.ForeColor = System.Drawing.Color.Red
        Appearance7.TextHAlignAsString = "Left"
        Me.lblMessage.Appearance = Appearance7
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(9, 12)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(817, 30)
        Me.lblMessage.TabIndex = 23
        Me.lblMessage.Visible = False
        '
        'UltraGroupBox4
        '
        Me.UltraGroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraGroupBox4.Controls.Add(Me.txtQty)
        Me.UltraGroupBox4.Controls.Add(Me.btnShowAvailability)
        Me.UltraGroupBox4.Controls.Add(Me.UltraLabel5)
        Me.UltraGroupBox4.Controls.Add(Me.UltraLabel2)
        Me.UltraGroupBox4.Location = New System.Drawing.Point(9, 216)
        Me.UltraGroupBox4.Name = "UltraGroupBox4"
        Me.UltraGroupBox4.Size = New System.Drawing.Size(999, 59)
        Me.UltraGroupBox4.TabIndex = 1
        Me.UltraGroupBox4.Text = "Quantity"
        '
        'txtQty
        '
        Me.txtQty.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtQty.Location = New System.Drawing.Point(628, 21)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtQty.Size = New System.Drawing.Size(247, 28)
        Me.txtQty.TabIndex = 0
        '
        'btnShowAvailability
        '
        Me.btnShowAvailability.Location = New System.Drawing.Point(109, 19)
        Me.btnShowAvailability.Name = "btnShowAvailability"
        Me.btnShowAvailability.Size = New System.Drawing.Size(180, 33)
        Me.btnShowAvailability.TabIndex = 1
        Me.btnShowAvailability.Text = "Show Quantity"
        '
        'UltraLabel5
        '
        Me.UltraLabel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraLabel5.AutoSize = True
        Me.UltraLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel5.Location = New System.Drawing.Point(543, 25)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(79, 21)
        Me.UltraLabel5.TabIndex = 1
        Me.UltraLabel5.Text = "Selected :"
        '
        'UltraLabel2
        '
        Me.UltraLabel2.AutoSize = True
        Me.UltraLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel2.Location = New System.Drawing.Point(9, 25)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(82, 21)
        Me.UltraLabel2.TabIndex = 0
        Me.UltraLabel2.Text = "Available :"
        '
        'UltraGroupBox5
        '
        Me.UltraGroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraGroupBox5.Controls.Add(Me.btnSerialNumber)
        Me.UltraGroupBox5.Controls.Add(Me.txtLot)
        Me.UltraGroupBox5.Controls.Add(Me.txtPallet)
        Me.UltraGroupBox5.Controls.Add(Me.cmbDateCode)
        Me.UltraGroupBox5.Controls.Add(Me.lblDateCode)
        Me.UltraGroupBox5.Controls.Add(Me.btnLot)
        Me.UltraGroupBox5.Controls.Add(Me.lblLot)
        Me.UltraGroupBox5.Controls.Add(Me.btnPallet)
        Me.UltraGroupBox5.Controls.Add(Me.lblPallet)
        Me.UltraGroupBox5.Controls.Add(Me.txtSerialNumber)
        Me.UltraGroupBox5.Controls.Add(Me.lblSerialNumber)
        Me.UltraGroupBox5.Location = New System.Drawing.Point(9, 277)
        Me.UltraGroupBox5.Name = "UltraGroupBox5"
        Me.UltraGroupBox5.Size = New System.Drawing.Size(999, 88)
        Me.UltraGroupBox5.TabIndex = 2
        Me.UltraGroupBox5.Text = "Track By"
        '
        'btnSerialNumber
        '
        Me.btnSerialNumber.Enabled = False
        Me.btnSerialNumber.Location = New System.Drawing.Point(345, 17)
        Me.btnSerialNumber.Name = "btnSerialNumber"
        Me.btnSerialNumber.Size = New System.Drawing.Size(114, 29)
        Me.btnSerialNumber.TabIndex = 41
        Me.btnSerialNumber.Text = "..."
        '
        'txtLot
        '
        Me.txtLot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLot.Enabled = False
        Me.txtLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtLot.Location = New System.Drawing.Point(628, 51)
        Me.txtLot.Name = "txtLot"
        Me.txtLot.Size = New System.Drawing.Size(245, 28)
        Me.txtLot.TabIndex = 3
        '
        'txtPallet
        '
        Me.txtPallet.Enabled = False
        Me.txtPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtPallet.Location = New System.Drawing.Point(109, 51)
        Me.txtPallet.Name = "txtPallet"
        Me.txtPallet.Size = New System.Drawing.Size(230, 28)
        Me.txtPallet.TabIndex = 1
        '
        'cmbDateCode
        '
        Me.cmbDateCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbDateCode.Enabled = False
        Me.cmbDateCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmbDateCode.Location = New System.Drawing.Point(628, 17)
        Me.cmbDateCode.Name = "cmbDateCode"
        Me.cmbDateCode.Size = New System.Drawing.Size(245, 28)
        Me.cmbDateCode.TabIndex = 2
        Me.cmbDateCode.Value = Nothing
        '
        'lblDateCode
        '
        Me.lblDateCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDateCode.AutoSize = True
        Me.lblDateCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblDateCode.Location = New System.Drawing.Point(529, 21)
        Me.lblDateCode.Name = "lblDateCode"
        Me.lblDateCode.Size = New System.Drawing.Size(93, 21)
        Me.lblDateCode.TabIndex = 21
        Me.lblDateCode.Text = "Date Code :"
        '
        'btnLot
        '
        Me.btnLot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLot.Enabled = False
        Me.btnLot.Location = New System.Drawing.Point(879, 51)
        Me.btnLot.Name = "btnLot"
        Me.btnLot.Size = New System.Drawing.Size(114, 29)
        Me.btnLot.TabIndex = 17
        Me.btnLot.Text = "..."
        '
        'lblLot
        '
        Me.lblLot.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLot.AutoSize = True
        Me.lblLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblLot.Location = New System.Drawing.Point(584, 55)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(38, 21)
        Me.lblLot.TabIndex = 18
        Me.lblLot.Text = "Lot :"
        '
        'btnPallet
        '
        Me.btnPallet.Enabled = False
        Me.btnPallet.Location = New System.Drawing.Point(345, 51)
        Me.btnPallet.Name = "btnPallet"
        Me.btnPallet.Size = New System.Drawing.Size(114, 29)
        Me.btnPallet.TabIndex = 15
        Me.btnPallet.Text = "..."
        '
        'lblPallet
        '
        Me.lblPallet.AutoSize = True
        Me.lblPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblPallet.Location = New System.Drawing.Point(47, 55)
        Me.lblPallet.Name = "lblPallet"
        Me.lblPallet.Size = New System.Drawing.Size(56, 21)
        Me.lblPallet.TabIndex = 6
        Me.lblPallet.Text = "Pallet :"
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.Enabled = False
        Me.txtSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtSerialNumber.Location = New System.Drawing.Point(109, 17)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(230, 28)
        Me.txtSerialNumber.TabIndex = 0
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.AutoSize = True
        Me.lblSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblSerialNumber.Location = New System.Drawing.Point(16, 21)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(87, 21)
        Me.lblSerialNumber.TabIndex = 0
        Me.lblSerialNumber.Text = "Serial No. :"
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraGroupBox2.Controls.Add(Me.txtSite)
        Me.UltraGroupBox2.Controls.Add(Me.txtFirstName)
        Me.UltraGroupBox2.Controls.Add(Me.UltraLabel10)
        Me.UltraGroupBox2.Controls.Add(Me.txtJob)
        Me.UltraGroupBox2.Controls.Add(Me.btnJob)
        Me.UltraGroupBox2.Controls.Add(Me.UltraLabel3)
        Me.UltraGroupBox2.Controls.Add(Me.txtLocation)
        Me.UltraGroupBox2.Location = New System.Drawing.Point(9, 150)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(999, 64)
        Me.UltraGroupBox2.TabIndex = 3
        Me.UltraGroupBox2.Text = "Remove To"
        '
        'txtSite
        '
        Me.txtSite.Location = New System.Drawing.Point(345, 23)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.Size = New System.Drawing.Size(61, 21)
        Me.txtSite.TabIndex = 2
        Me.txtSite.Visible = False
        '
        'txtFirstName
        '
        Me.txtFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtFirstName.Location = New System.Drawing.Point(109, 19)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(230, 28)
        Me.txtFirstName.TabIndex = 0
        '
        'UltraLabel10
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel10.Appearance = Appearance2
        Me.UltraLabel10.AutoSize = True
        Me.UltraLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel10.Location = New System.Drawing.Point(44, 21)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(59, 21)
        Me.UltraLabel10.TabIndex = 51
        Me.UltraLabel10.Text = "Name :"
        '
        'txtJob
        '
        Me.txtJob.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtJob.Location = New System.Drawing.Point(628, 19)
        Me.txtJob.Name = "txtJob"
        Me.txtJob.Size = New System.Drawing.Size(245, 28)
        Me.txtJob.TabIndex = 4
        '
        'btnJob
        '
        Me.btnJob.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnJob.Location = New System.Drawing.Point(879, 19)
        Me.btnJob.Name = "btnJob"
        Me.btnJob.Size = New System.Drawing.Size(114, 29)
        Me.btnJob.TabIndex = 5
        Me.btnJob.Text = "..."
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance3
        Me.UltraLabel3.AutoSize = True
        Me.UltraLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel3.Location = New System.Drawing.Point(555, 23)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(67, 21)
        Me.UltraLabel3.TabIndex = 32
        Me.UltraLabel3.Text = "Job No :"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(412, 23)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(61, 21)
        Me.txtLocation.TabIndex = 3
        Me.txtLocation.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.dg)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 432)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(873, 180)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Items List"
        '
        'dg
        '
        Appearance24.BackColor = System.Drawing.SystemColors.Window
        Appearance24.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dg.DisplayLayout.Appearance = Appearance24
        Me.dg.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dg.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dg.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance17.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance17.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance17.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance17.BorderColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.GroupByBox.Appearance = Appearance17
        Appearance9.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dg.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance9
        Me.dg.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance18.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance18.BackColor2 = System.Drawing.SystemColors.Control
        Appearance18.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance18.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dg.DisplayLayout.GroupByBox.PromptAppearance = Appearance18
        Me.dg.DisplayLayout.MaxColScrollRegions = 1
        Me.dg.DisplayLayout.MaxRowScrollRegions = 1
        Appearance20.BackColor = System.Drawing.SystemColors.Window
        Appearance20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dg.DisplayLayout.Override.ActiveCellAppearance = Appearance20
        Appearance5.BackColor = System.Drawing.SystemColors.Highlight
        Appearance5.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dg.DisplayLayout.Override.ActiveRowAppearance = Appearance5
        Me.dg.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dg.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
        Me.dg.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.dg.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dg.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance4.BackColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.Override.CardAreaAppearance = Appearance4
        Appearance5a.BorderColor = System.Drawing.Color.Silver
        Appearance5a.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dg.DisplayLayout.Override.CellAppearance = Appearance5a
        Me.dg.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dg.DisplayLayout.Override.CellPadding = 0
        Appearance6.BackColor = System.Drawing.SystemColors.Control
        Appearance6.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance6.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance6.BorderColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.Override.GroupByRowAppearance = Appearance6
        Appearance22.ForeColor = System.Drawing.Color.Red
        Appearance22.TextHAlignAsString = "Left"
        Me.dg.DisplayLayout.Override.HeaderAppearance = Appearance22
        Me.dg.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dg.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance5b.BackColor = System.Drawing.SystemColors.Window
        Appearance5b.BorderColor = System.Drawing.Color.Silver
        Me.dg.DisplayLayout.Override.RowAppearance = Appearance5b
        Me.dg.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.dg.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance8.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dg.DisplayLayout.Override.TemplateAddRowAppearance = Appearance8
        Me.dg.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dg.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dg.Location = New System.Drawing.Point(3, 16)
        Me.dg.Name = "dg"
        Me.dg.Size = New System.Drawing.Size(867, 161)
        Me.dg.TabIndex = 2
        Me.dg.TabStop = False
        Me.dg.Text = "UltraGrid1"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(888, 454)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(120, 50)
        Me.btnAdd.TabIndex = 6
        Me.btnAdd.Text = "Add"
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(890, 510)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(120, 50)
        Me.btnDelete.TabIndex = 37
        Me.btnDelete.Text = "Delete"
        '
        'lblError
        '
        Me.lblError.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance10.ForeColor = System.Drawing.Color.Red
        Appearance10.TextHAlignAsString = "Left"
        Me.lblError.Appearance = Appearance10
        Me.lblError.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.Location = New System.Drawing.Point(14, 614)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(873, 30)
        Me.lblError.TabIndex = 38
        Me.lblError.Visible = False
        '
        'btnRefreshScanner
        '
        Me.btnRefreshScanner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshScanner.Enabled = False
        Me.btnRefreshScanner.Location = New System.Drawing.Point(888, 13)
        Me.btnRefreshScanner.Name = "btnRefreshScanner"
        Me.btnRefreshScanner.Size = New System.Drawing.Size(114, 29)
        Me.btnRefreshScanner.TabIndex = 39
        Me.btnRefreshScanner.Text = "Refresh Scanner"
        '
        'frmUserRemoveItems
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 659)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnRefreshScanner)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.UltraGroupBox2)
        Me.Controls.Add(Me.UltraGroupBox4)
        Me.Controls.Add(Me.UltraGroupBox5)
        Me.Controls.Add(Me.UltraGroupBox3)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Controls.Add(Me.btnRemove)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserRemoveItems"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Remove"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.cmbRemovedDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox3.ResumeLayout(False)
        Me.UltraGroupBox3.PerformLayout()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox4.ResumeLayout(False)
        Me.UltraGroupBox4.PerformLayout()
        CType(Me.txtQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox5.ResumeLayout(False)
        Me.UltraGroupBox5.PerformLayout()
        CType(Me.txtLot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPallet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDateCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSerialNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        Me.UltraGroupBox2.PerformLayout()
        CType(Me.txtSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFirstName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJob, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnRemove As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox3 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txtNote As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblMessage As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtItem As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnItem As Infragistics.Win.Misc.UltraButton
    Friend WithEvents cmbRemovedDate As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents UltraGroupBox4 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents btnShowAvailability As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox5 As Infragistics.Win.Misc.UltraGroupBox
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
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnSerialNumber As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lbl As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txtFirstName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtSite As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtJob As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnJob As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblItemDescription As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dg As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnAdd As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnDelete As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtLocation As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblError As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnRefreshScanner As Infragistics.Win.Misc.UltraButton
End Class
