<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserCheckOutItems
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
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim DateButton1 As Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton = New Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton()
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance78 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim DateButton2 As Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton = New Infragistics.Win.UltraWinSchedule.CalendarCombo.DateButton()
        Dim Appearance83 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserCheckOutItems))
        Me.btnCheckOut = New Infragistics.Win.Misc.UltraButton()
        Me.btnExit = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnJob = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbCheckOutDate = New Infragistics.Win.UltraWinSchedule.UltraCalendarCombo()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtNote = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblItemDescription = New Infragistics.Win.Misc.UltraLabel()
        Me.lbl = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnItem = New Infragistics.Win.Misc.UltraButton()
        Me.txtItem = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtLastName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtFirstName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtJob = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmbCheckOutDueDate = New Infragistics.Win.UltraWinSchedule.UltraCalendarCombo()
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSite = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtLocation = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraGroupBox3 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblMessage = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraGroupBox4 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtQty = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.btnShowAvailability = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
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
        CType(Me.cmbCheckOutDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.txtItem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.txtLastName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtFirstName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJob, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCheckOutDueDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox3.SuspendLayout()
        CType(Me.UltraGroupBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox4.SuspendLayout()
        CType(Me.txtQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox5.SuspendLayout()
        CType(Me.txtLot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPallet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDateCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSerialNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCheckOut
        '
        Me.btnCheckOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCheckOut.Location = New System.Drawing.Point(888, 528)
        Me.btnCheckOut.Name = "btnCheckOut"
        Me.btnCheckOut.Size = New System.Drawing.Size(120, 50)
        Me.btnCheckOut.TabIndex = 21
        Me.btnCheckOut.Text = "Check Out"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(762, 528)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(120, 50)
        Me.btnExit.TabIndex = 22
        Me.btnExit.Text = "Exit"
        '
        'UltraLabel8
        '
        Me.UltraLabel8.AutoSize = True
        Me.UltraLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel8.Location = New System.Drawing.Point(150, 557)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(43, 21)
        Me.UltraLabel8.TabIndex = 36
        Me.UltraLabel8.Text = "Site :"
        Me.UltraLabel8.Visible = False
        '
        'UltraLabel7
        '
        Me.UltraLabel7.AutoSize = True
        Me.UltraLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel7.Location = New System.Drawing.Point(498, 557)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(77, 21)
        Me.UltraLabel7.TabIndex = 35
        Me.UltraLabel7.Text = "Location :"
        Me.UltraLabel7.Visible = False
        '
        'btnJob
        '
        Me.btnJob.Location = New System.Drawing.Point(344, 55)
        Me.btnJob.Name = "btnJob"
        Me.btnJob.Size = New System.Drawing.Size(114, 29)
        Me.btnJob.TabIndex = 17
        Me.btnJob.Text = "..."
        '
        'UltraLabel4
        '
        Me.UltraLabel4.AutoSize = True
        Me.UltraLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel4.Location = New System.Drawing.Point(35, 59)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(67, 21)
        Me.UltraLabel4.TabIndex = 32
        Me.UltraLabel4.Text = "Job No :"
        '
        'cmbCheckOutDate
        '
        Appearance59.FontData.SizeInPoints = 12.0!
        Me.cmbCheckOutDate.Appearance = Appearance59
        Me.cmbCheckOutDate.DateButtons.Add(DateButton1)
        Me.cmbCheckOutDate.Location = New System.Drawing.Point(636, 13)
        Me.cmbCheckOutDate.Name = "cmbCheckOutDate"
        Me.cmbCheckOutDate.NonAutoSizeHeight = 21
        Me.cmbCheckOutDate.Size = New System.Drawing.Size(157, 25)
        Me.cmbCheckOutDate.TabIndex = 1
        Me.cmbCheckOutDate.TabStop = False
        '
        'UltraLabel3
        '
        Me.UltraLabel3.AutoSize = True
        Me.UltraLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel3.Location = New System.Drawing.Point(498, 15)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(132, 21)
        Me.UltraLabel3.TabIndex = 30
        Me.UltraLabel3.Text = "Check Out Date :"
        '
        'txtNote
        '
        Me.txtNote.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNote.Location = New System.Drawing.Point(108, 6)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(882, 117)
        Me.txtNote.TabIndex = 0
        '
        'UltraLabel2
        '
        Me.UltraLabel2.AutoSize = True
        Me.UltraLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel2.Location = New System.Drawing.Point(52, 6)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(50, 21)
        Me.UltraLabel2.TabIndex = 28
        Me.UltraLabel2.Text = "Note :"
        '
        'UltraLabel1
        '
        Appearance60.ForeColor = System.Drawing.Color.Red
        Me.UltraLabel1.Appearance = Appearance60
        Me.UltraLabel1.AutoSize = True
        Me.UltraLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel1.Location = New System.Drawing.Point(30, 15)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(72, 21)
        Me.UltraLabel1.TabIndex = 27
        Me.UltraLabel1.Text = "Item No :"
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraGroupBox1.Controls.Add(Me.lblItemDescription)
        Me.UltraGroupBox1.Controls.Add(Me.lbl)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel12)
        Me.UltraGroupBox1.Controls.Add(Me.btnItem)
        Me.UltraGroupBox1.Controls.Add(Me.txtItem)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel1)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel3)
        Me.UltraGroupBox1.Controls.Add(Me.cmbCheckOutDate)
        Me.UltraGroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(996, 83)
        Me.UltraGroupBox1.TabIndex = 0
        '
        'lblItemDescription
        '
        Me.lblItemDescription.Location = New System.Drawing.Point(9, 45)
        Me.lblItemDescription.Name = "lblItemDescription"
        Me.lblItemDescription.Size = New System.Drawing.Size(489, 32)
        Me.lblItemDescription.TabIndex = 44
        '
        'lbl
        '
        Me.lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl.Location = New System.Drawing.Point(636, 45)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(354, 23)
        Me.lbl.TabIndex = 43
        '
        'UltraLabel12
        '
        Me.UltraLabel12.AutoSize = True
        Me.UltraLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel12.Location = New System.Drawing.Point(514, 46)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(116, 21)
        Me.UltraLabel12.TabIndex = 36
        Me.UltraLabel12.Text = "Check Out By :"
        '
        'btnItem
        '
        Me.btnItem.Location = New System.Drawing.Point(344, 11)
        Me.btnItem.Name = "btnItem"
        Me.btnItem.Size = New System.Drawing.Size(114, 29)
        Me.btnItem.TabIndex = 2
        Me.btnItem.TabStop = False
        Me.btnItem.Text = "..."
        '
        'txtItem
        '
        Me.txtItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtItem.Location = New System.Drawing.Point(108, 11)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(230, 28)
        Me.txtItem.TabIndex = 0
        '
        'UltraGroupBox2
        '
        Me.UltraGroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraGroupBox2.Controls.Add(Me.txtLastName)
        Me.UltraGroupBox2.Controls.Add(Me.UltraLabel9)
        Me.UltraGroupBox2.Controls.Add(Me.txtFirstName)
        Me.UltraGroupBox2.Controls.Add(Me.UltraLabel10)
        Me.UltraGroupBox2.Controls.Add(Me.txtJob)
        Me.UltraGroupBox2.Controls.Add(Me.cmbCheckOutDueDate)
        Me.UltraGroupBox2.Controls.Add(Me.UltraLabel11)
        Me.UltraGroupBox2.Controls.Add(Me.UltraLabel4)
        Me.UltraGroupBox2.Controls.Add(Me.btnJob)
        Me.UltraGroupBox2.Location = New System.Drawing.Point(12, 277)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(996, 98)
        Me.UltraGroupBox2.TabIndex = 3
        Me.UltraGroupBox2.Text = "Check Out To"
        '
        'txtLastName
        '
        Me.txtLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtLastName.Location = New System.Drawing.Point(636, 21)
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(156, 28)
        Me.txtLastName.TabIndex = 1
        '
        'UltraLabel9
        '
        Me.UltraLabel9.AutoSize = True
        Me.UltraLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel9.Location = New System.Drawing.Point(536, 25)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(94, 21)
        Me.UltraLabel9.TabIndex = 57
        Me.UltraLabel9.Text = "Last Name :"
        '
        'txtFirstName
        '
        Me.txtFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtFirstName.Location = New System.Drawing.Point(108, 21)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(230, 28)
        Me.txtFirstName.TabIndex = 0
        '
        'UltraLabel10
        '
        Me.UltraLabel10.AutoSize = True
        Me.UltraLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel10.Location = New System.Drawing.Point(7, 25)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(95, 21)
        Me.UltraLabel10.TabIndex = 56
        Me.UltraLabel10.Text = "First Name :"
        '
        'txtJob
        '
        Me.txtJob.Enabled = False
        Me.txtJob.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtJob.Location = New System.Drawing.Point(108, 55)
        Me.txtJob.Name = "txtJob"
        Me.txtJob.Size = New System.Drawing.Size(230, 28)
        Me.txtJob.TabIndex = 4
        '
        'cmbCheckOutDueDate
        '
        Appearance78.FontData.SizeInPoints = 12.0!
        Me.cmbCheckOutDueDate.Appearance = Appearance78
        Me.cmbCheckOutDueDate.DateButtons.Add(DateButton2)
        Me.cmbCheckOutDueDate.Location = New System.Drawing.Point(636, 57)
        Me.cmbCheckOutDueDate.Name = "cmbCheckOutDueDate"
        Me.cmbCheckOutDueDate.NonAutoSizeHeight = 21
        Me.cmbCheckOutDueDate.Size = New System.Drawing.Size(156, 25)
        Me.cmbCheckOutDueDate.TabIndex = 5
        '
        'UltraLabel11
        '
        Me.UltraLabel11.AutoSize = True
        Me.UltraLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel11.Location = New System.Drawing.Point(546, 59)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(84, 21)
        Me.UltraLabel11.TabIndex = 54
        Me.UltraLabel11.Text = "Due Date :"
        '
        'txtSite
        '
        Me.txtSite.Location = New System.Drawing.Point(199, 557)
        Me.txtSite.Name = "txtSite"
        Me.txtSite.Size = New System.Drawing.Size(151, 21)
        Me.txtSite.TabIndex = 2
        Me.txtSite.Visible = False
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(376, 556)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(156, 21)
        Me.txtLocation.TabIndex = 3
        Me.txtLocation.Visible = False
        '
        'UltraGroupBox3
        '
        Me.UltraGroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraGroupBox3.Controls.Add(Me.UltraLabel2)
        Me.UltraGroupBox3.Controls.Add(Me.txtNote)
        Me.UltraGroupBox3.Location = New System.Drawing.Point(12, 381)
        Me.UltraGroupBox3.Name = "UltraGroupBox3"
        Me.UltraGroupBox3.Size = New System.Drawing.Size(996, 129)
        Me.UltraGroupBox3.TabIndex = 4
        '
        'lblMessage
        '
        Appearance83.ForeColor = System.Drawing.Color.Red
        Appearance83.TextHAlignAsString = "Right"
        Me.lblMessage.Appearance = Appearance83
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.Location = New System.Drawing.Point(12, 513)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(744, 38)
        Me.lblMessage.TabIndex = 53
        Me.lblMessage.Visible = False
        '
        'UltraGroupBox4
        '
        Me.UltraGroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraGroupBox4.Controls.Add(Me.txtQty)
        Me.UltraGroupBox4.Controls.Add(Me.btnShowAvailability)
        Me.UltraGroupBox4.Controls.Add(Me.UltraLabel5)
        Me.UltraGroupBox4.Controls.Add(Me.UltraLabel6)
        Me.UltraGroupBox4.Location = New System.Drawing.Point(12, 201)
        Me.UltraGroupBox4.Name = "UltraGroupBox4"
        Me.UltraGroupBox4.Size = New System.Drawing.Size(996, 70)
        Me.UltraGroupBox4.TabIndex = 2
        Me.UltraGroupBox4.Text = "Quantity"
        '
        'txtQty
        '
        Me.txtQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtQty.Location = New System.Drawing.Point(636, 26)
        Me.txtQty.Name = "txtQty"
        Me.txtQty.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtQty.Size = New System.Drawing.Size(157, 28)
        Me.txtQty.TabIndex = 1
        '
        'btnShowAvailability
        '
        Me.btnShowAvailability.Location = New System.Drawing.Point(115, 24)
        Me.btnShowAvailability.Name = "btnShowAvailability"
        Me.btnShowAvailability.Size = New System.Drawing.Size(180, 33)
        Me.btnShowAvailability.TabIndex = 0
        Me.btnShowAvailability.Text = "Show Quantity"
        '
        'UltraLabel5
        '
        Me.UltraLabel5.AutoSize = True
        Me.UltraLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel5.Location = New System.Drawing.Point(551, 30)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(79, 21)
        Me.UltraLabel5.TabIndex = 1
        Me.UltraLabel5.Text = "Selected :"
        '
        'UltraLabel6
        '
        Me.UltraLabel6.AutoSize = True
        Me.UltraLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.UltraLabel6.Location = New System.Drawing.Point(20, 30)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(82, 21)
        Me.UltraLabel6.TabIndex = 0
        Me.UltraLabel6.Text = "Available :"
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
        Me.UltraGroupBox5.Location = New System.Drawing.Point(12, 101)
        Me.UltraGroupBox5.Name = "UltraGroupBox5"
        Me.UltraGroupBox5.Size = New System.Drawing.Size(996, 94)
        Me.UltraGroupBox5.TabIndex = 1
        Me.UltraGroupBox5.Text = "Track By"
        '
        'btnSerialNumber
        '
        Me.btnSerialNumber.Enabled = False
        Me.btnSerialNumber.Location = New System.Drawing.Point(344, 19)
        Me.btnSerialNumber.Name = "btnSerialNumber"
        Me.btnSerialNumber.Size = New System.Drawing.Size(114, 29)
        Me.btnSerialNumber.TabIndex = 6
        Me.btnSerialNumber.Text = "..."
        '
        'txtLot
        '
        Me.txtLot.Enabled = False
        Me.txtLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtLot.Location = New System.Drawing.Point(636, 53)
        Me.txtLot.Name = "txtLot"
        Me.txtLot.Size = New System.Drawing.Size(234, 28)
        Me.txtLot.TabIndex = 3
        '
        'txtPallet
        '
        Me.txtPallet.Enabled = False
        Me.txtPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtPallet.Location = New System.Drawing.Point(108, 53)
        Me.txtPallet.Name = "txtPallet"
        Me.txtPallet.Size = New System.Drawing.Size(230, 28)
        Me.txtPallet.TabIndex = 2
        '
        'cmbDateCode
        '
        Me.cmbDateCode.Enabled = False
        Me.cmbDateCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmbDateCode.Location = New System.Drawing.Point(636, 19)
        Me.cmbDateCode.Name = "cmbDateCode"
        Me.cmbDateCode.Size = New System.Drawing.Size(157, 28)
        Me.cmbDateCode.TabIndex = 1
        Me.cmbDateCode.Value = Nothing
        '
        'lblDateCode
        '
        Me.lblDateCode.AutoSize = True
        Me.lblDateCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblDateCode.Location = New System.Drawing.Point(537, 23)
        Me.lblDateCode.Name = "lblDateCode"
        Me.lblDateCode.Size = New System.Drawing.Size(93, 21)
        Me.lblDateCode.TabIndex = 21
        Me.lblDateCode.Text = "Date Code :"
        '
        'btnLot
        '
        Me.btnLot.Enabled = False
        Me.btnLot.Location = New System.Drawing.Point(876, 53)
        Me.btnLot.Name = "btnLot"
        Me.btnLot.Size = New System.Drawing.Size(114, 29)
        Me.btnLot.TabIndex = 11
        Me.btnLot.Text = "..."
        '
        'lblLot
        '
        Me.lblLot.AutoSize = True
        Me.lblLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblLot.Location = New System.Drawing.Point(592, 57)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(38, 21)
        Me.lblLot.TabIndex = 18
        Me.lblLot.Text = "Lot :"
        '
        'btnPallet
        '
        Me.btnPallet.Enabled = False
        Me.btnPallet.Location = New System.Drawing.Point(344, 53)
        Me.btnPallet.Name = "btnPallet"
        Me.btnPallet.Size = New System.Drawing.Size(114, 29)
        Me.btnPallet.TabIndex = 9
        Me.btnPallet.Text = "..."
        '
        'lblPallet
        '
        Me.lblPallet.AutoSize = True
        Me.lblPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblPallet.Location = New System.Drawing.Point(46, 57)
        Me.lblPallet.Name = "lblPallet"
        Me.lblPallet.Size = New System.Drawing.Size(56, 21)
        Me.lblPallet.TabIndex = 6
        Me.lblPallet.Text = "Pallet :"
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.Enabled = False
        Me.txtSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtSerialNumber.Location = New System.Drawing.Point(108, 19)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(230, 28)
        Me.txtSerialNumber.TabIndex = 0
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.AutoSize = True
        Me.lblSerialNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblSerialNumber.Location = New System.Drawing.Point(15, 23)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(87, 21)
        Me.lblSerialNumber.TabIndex = 0
        Me.lblSerialNumber.Text = "Serial No. :"
        '
        'frmUserCheckOutItems
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1020, 590)
        Me.ControlBox = False
        Me.Controls.Add(Me.UltraGroupBox4)
        Me.Controls.Add(Me.UltraGroupBox5)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.UltraGroupBox3)
        Me.Controls.Add(Me.UltraLabel7)
        Me.Controls.Add(Me.txtSite)
        Me.Controls.Add(Me.UltraGroupBox2)
        Me.Controls.Add(Me.UltraLabel8)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnCheckOut)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserCheckOutItems"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Check Out "
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.cmbCheckOutDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.txtItem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        Me.UltraGroupBox2.PerformLayout()
        CType(Me.txtLastName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtFirstName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtJob, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCheckOutDueDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox3.ResumeLayout(False)
        Me.UltraGroupBox3.PerformLayout()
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
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCheckOut As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnExit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnJob As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbCheckOutDate As Infragistics.Win.UltraWinSchedule.UltraCalendarCombo
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtNote As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraGroupBox3 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lblMessage As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbCheckOutDueDate As Infragistics.Win.UltraWinSchedule.UltraCalendarCombo
    Friend WithEvents txtItem As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnItem As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraGroupBox4 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents btnShowAvailability As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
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
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtJob As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtSite As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtLocation As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnSerialNumber As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lbl As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLastName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtFirstName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblItemDescription As Infragistics.Win.Misc.UltraLabel
End Class
