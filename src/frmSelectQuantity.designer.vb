<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectQuantity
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectQuantity))
        Me.btnExit = New Infragistics.Win.Misc.UltraButton()
        Me.btnSelect = New Infragistics.Win.Misc.UltraButton()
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
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.btnShowAvailability = New Infragistics.Win.Misc.UltraButton()
        Me.cmbPickedQty = New System.Windows.Forms.NumericUpDown()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblItemNo = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.txtLot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPallet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbDateCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSerialNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.cmbPickedQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(557, 234)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 30)
        Me.btnExit.TabIndex = 53
        Me.btnExit.Text = "Exit"
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(451, 234)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(100, 30)
        Me.btnSelect.TabIndex = 54
        Me.btnSelect.Text = "Select"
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
        Me.UltraGroupBox2.Location = New System.Drawing.Point(12, 48)
        Me.UltraGroupBox2.Name = "UltraGroupBox2"
        Me.UltraGroupBox2.Size = New System.Drawing.Size(645, 94)
        Me.UltraGroupBox2.TabIndex = 57
        Me.UltraGroupBox2.Text = "Track By"
        '
        'txtLot
        '
        Me.txtLot.Enabled = False
        Me.txtLot.Location = New System.Drawing.Point(457, 53)
        Me.txtLot.Name = "txtLot"
        Me.txtLot.Size = New System.Drawing.Size(130, 21)
        Me.txtLot.TabIndex = 40
        '
        'txtPallet
        '
        Me.txtPallet.Enabled = False
        Me.txtPallet.Location = New System.Drawing.Point(151, 53)
        Me.txtPallet.Name = "txtPallet"
        Me.txtPallet.Size = New System.Drawing.Size(136, 21)
        Me.txtPallet.TabIndex = 39
        '
        'cmbDateCode
        '
        Me.cmbDateCode.Enabled = False
        Me.cmbDateCode.Location = New System.Drawing.Point(457, 26)
        Me.cmbDateCode.Name = "cmbDateCode"
        Me.cmbDateCode.Size = New System.Drawing.Size(130, 21)
        Me.cmbDateCode.TabIndex = 38
        Me.cmbDateCode.Value = Nothing
        '
        'lblDateCode
        '
        Me.lblDateCode.Location = New System.Drawing.Point(347, 30)
        Me.lblDateCode.Name = "lblDateCode"
        Me.lblDateCode.Size = New System.Drawing.Size(66, 23)
        Me.lblDateCode.TabIndex = 21
        Me.lblDateCode.Text = "Date Code :"
        '
        'btnLot
        '
        Me.btnLot.Enabled = False
        Me.btnLot.Location = New System.Drawing.Point(597, 53)
        Me.btnLot.Name = "btnLot"
        Me.btnLot.Size = New System.Drawing.Size(29, 23)
        Me.btnLot.TabIndex = 17
        Me.btnLot.Text = "..."
        '
        'lblLot
        '
        Me.lblLot.Location = New System.Drawing.Point(347, 58)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(41, 23)
        Me.lblLot.TabIndex = 18
        Me.lblLot.Text = "Lot :"
        '
        'btnPallet
        '
        Me.btnPallet.Enabled = False
        Me.btnPallet.Location = New System.Drawing.Point(296, 53)
        Me.btnPallet.Name = "btnPallet"
        Me.btnPallet.Size = New System.Drawing.Size(30, 23)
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
        Me.txtSerialNumber.Location = New System.Drawing.Point(151, 26)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(136, 21)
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
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.btnShowAvailability)
        Me.UltraGroupBox1.Controls.Add(Me.cmbPickedQty)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel2)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel1)
        Me.UltraGroupBox1.Location = New System.Drawing.Point(12, 149)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(645, 70)
        Me.UltraGroupBox1.TabIndex = 58
        Me.UltraGroupBox1.Text = "Quantity"
        '
        'btnShowAvailability
        '
        Me.btnShowAvailability.Location = New System.Drawing.Point(151, 24)
        Me.btnShowAvailability.Name = "btnShowAvailability"
        Me.btnShowAvailability.Size = New System.Drawing.Size(136, 23)
        Me.btnShowAvailability.TabIndex = 9
        '
        'cmbPickedQty
        '
        Me.cmbPickedQty.Location = New System.Drawing.Point(457, 27)
        Me.cmbPickedQty.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.cmbPickedQty.Name = "cmbPickedQty"
        Me.cmbPickedQty.Size = New System.Drawing.Size(130, 20)
        Me.cmbPickedQty.TabIndex = 8
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(347, 29)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel2.TabIndex = 1
        Me.UltraLabel2.Text = "Selected :"
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(9, 29)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "Available :"
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(21, 12)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(73, 23)
        Me.UltraLabel3.TabIndex = 59
        Me.UltraLabel3.Text = "Item No. :"
        '
        'lblItemNo
        '
        Me.lblItemNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemNo.Location = New System.Drawing.Point(163, 12)
        Me.lblItemNo.Name = "lblItemNo"
        Me.lblItemNo.Size = New System.Drawing.Size(136, 23)
        Me.lblItemNo.TabIndex = 60
        '
        'frmSelectQuantity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(673, 278)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblItemNo)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Controls.Add(Me.UltraGroupBox2)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectQuantity"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Quantity"
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox2.ResumeLayout(False)
        Me.UltraGroupBox2.PerformLayout()
        CType(Me.txtLot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPallet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbDateCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSerialNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        CType(Me.cmbPickedQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnExit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnSelect As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents cmbDateCode As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents lblDateCode As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnLot As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblLot As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnPallet As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblPallet As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSerialNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblSerialNumber As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbPickedQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLot As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtPallet As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnShowAvailability As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblItemNo As Infragistics.Win.Misc.UltraLabel
End Class
