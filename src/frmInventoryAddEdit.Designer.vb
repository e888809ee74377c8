<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventoryAddEdit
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
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtItemNo = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtLocation = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmbLocation = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtQuantity = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMinStockQty = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtMaxStockQty = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtReorderStockQty = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPackedQty = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.btnSaveExit = New Infragistics.Win.Misc.UltraButton()
        Me.btnExit = New Infragistics.Win.Misc.UltraButton()
        CType(Me.txtItemNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMinStockQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtMaxStockQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReorderStockQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPackedQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(15, 17)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "Item No :"
        '
        'txtItemNo
        '
        Me.txtItemNo.Location = New System.Drawing.Point(148, 12)
        Me.txtItemNo.Name = "txtItemNo"
        Me.txtItemNo.ReadOnly = True
        Me.txtItemNo.Size = New System.Drawing.Size(282, 21)
        Me.txtItemNo.TabIndex = 1
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(15, 44)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel2.TabIndex = 2
        Me.UltraLabel2.Text = "Site / Location :"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(148, 39)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.ReadOnly = True
        Me.txtLocation.Size = New System.Drawing.Size(138, 21)
        Me.txtLocation.TabIndex = 3
        '
        'cmbLocation
        '
        Me.cmbLocation.Location = New System.Drawing.Point(292, 39)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(138, 21)
        Me.cmbLocation.TabIndex = 4
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(15, 71)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel3.TabIndex = 4
        Me.UltraLabel3.Text = "Quantity :"
        '
        'txtQuantity
        '
        Me.txtQuantity.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Integer]
        Me.txtQuantity.Location = New System.Drawing.Point(148, 66)
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(100, 21)
        Me.txtQuantity.TabIndex = 5
        '
        'UltraLabel4
        '
        Me.UltraLabel4.Location = New System.Drawing.Point(15, 98)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel4.TabIndex = 6
        Me.UltraLabel4.Text = "Min Stock Qty :"
        '
        'txtMinStockQty
        '
        Me.txtMinStockQty.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Integer]
        Me.txtMinStockQty.Location = New System.Drawing.Point(148, 93)
        Me.txtMinStockQty.Name = "txtMinStockQty"
        Me.txtMinStockQty.Size = New System.Drawing.Size(100, 21)
        Me.txtMinStockQty.TabIndex = 7
        '
        'UltraLabel5
        '
        Me.UltraLabel5.Location = New System.Drawing.Point(15, 125)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel5.TabIndex = 8
        Me.UltraLabel5.Text = "Max Stock Qty :"
        '
        'txtMaxStockQty
        '
        Me.txtMaxStockQty.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Integer]
        Me.txtMaxStockQty.Location = New System.Drawing.Point(148, 120)
        Me.txtMaxStockQty.Name = "txtMaxStockQty"
        Me.txtMaxStockQty.Size = New System.Drawing.Size(100, 21)
        Me.txtMaxStockQty.TabIndex = 9
        '
        'UltraLabel6
        '
        Me.UltraLabel6.Location = New System.Drawing.Point(15, 152)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel6.TabIndex = 10
        Me.UltraLabel6.Text = "Reorder Stock Qty :"
        '
        'txtReorderStockQty
        '
        Me.txtReorderStockQty.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Integer]
        Me.txtReorderStockQty.Location = New System.Drawing.Point(148, 147)
        Me.txtReorderStockQty.Name = "txtReorderStockQty"
        Me.txtReorderStockQty.Size = New System.Drawing.Size(100, 21)
        Me.txtReorderStockQty.TabIndex = 11
        '
        'UltraLabel7
        '
        Me.UltraLabel7.Location = New System.Drawing.Point(15, 179)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel7.TabIndex = 12
        Me.UltraLabel7.Text = "Packed Qty :"
        '
        'txtPackedQty
        '
        Me.txtPackedQty.NumericType = Infragistics.Win.UltraWinEditors.NumericType.[Integer]
        Me.txtPackedQty.Location = New System.Drawing.Point(148, 174)
        Me.txtPackedQty.Name = "txtPackedQty"
        Me.txtPackedQty.Size = New System.Drawing.Size(100, 21)
        Me.txtPackedQty.TabIndex = 13
        '
        'btnSaveExit
        '
        Me.btnSaveExit.Location = New System.Drawing.Point(224, 205)
        Me.btnSaveExit.Name = "btnSaveExit"
        Me.btnSaveExit.Size = New System.Drawing.Size(100, 30)
        Me.btnSaveExit.TabIndex = 14
        Me.btnSaveExit.Text = "Save/Exit"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(330, 205)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 30)
        Me.btnExit.TabIndex = 15
        Me.btnExit.Text = "Exit"
        '
        'frmInventoryAddEdit
        '
        Me.AcceptButton = Me.btnSaveExit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 243)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSaveExit)
        Me.Controls.Add(Me.txtPackedQty)
        Me.Controls.Add(Me.UltraLabel7)
        Me.Controls.Add(Me.txtReorderStockQty)
        Me.Controls.Add(Me.UltraLabel6)
        Me.Controls.Add(Me.txtMaxStockQty)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.txtMinStockQty)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.txtQuantity)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.cmbLocation)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.txtItemNo)
        Me.Controls.Add(Me.UltraLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInventoryAddEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Inventory Add"
        CType(Me.txtItemNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbLocation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMinStockQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtMaxStockQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReorderStockQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPackedQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtItemNo As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLocation As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents cmbLocation As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtQuantity As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtMinStockQty As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtMaxStockQty As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtReorderStockQty As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPackedQty As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents btnSaveExit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnExit As Infragistics.Win.Misc.UltraButton
End Class
