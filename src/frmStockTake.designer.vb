<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStockTake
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStockTake))
        Me.btnExit = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.txtPreviousQty = New Infragistics.Win.UltraWinEditors.UltraNumericEditor
        Me.txtCurrentQty = New Infragistics.Win.UltraWinEditors.UltraNumericEditor
        Me.dtDateStamp = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel
        Me.txtItemNo = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.btnItem = New Infragistics.Win.Misc.UltraButton
        Me.btnSave = New Infragistics.Win.Misc.UltraButton
        Me.lblMessage = New Infragistics.Win.Misc.UltraLabel
        CType(Me.txtPreviousQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCurrentQty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDateStamp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtItemNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(250, 150)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 30)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 41)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(131, 23)
        Me.UltraLabel1.TabIndex = 24
        Me.UltraLabel1.Text = "Previous Level Quantity:"
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(12, 70)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(131, 23)
        Me.UltraLabel2.TabIndex = 25
        Me.UltraLabel2.Text = "Current Level Quantity:"
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(12, 99)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(78, 23)
        Me.UltraLabel3.TabIndex = 26
        Me.UltraLabel3.Text = "Date Stamp:"
        '
        'txtPreviousQty
        '
        Me.txtPreviousQty.Enabled = False
        Me.txtPreviousQty.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPreviousQty.Location = New System.Drawing.Point(149, 37)
        Me.txtPreviousQty.Name = "txtPreviousQty"
        Me.txtPreviousQty.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtPreviousQty.ReadOnly = True
        Me.txtPreviousQty.Size = New System.Drawing.Size(159, 21)
        Me.txtPreviousQty.TabIndex = 1
        '
        'txtCurrentQty
        '
        Me.txtCurrentQty.Enabled = False
        Me.txtCurrentQty.Location = New System.Drawing.Point(149, 66)
        Me.txtCurrentQty.Name = "txtCurrentQty"
        Me.txtCurrentQty.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtCurrentQty.Size = New System.Drawing.Size(159, 21)
        Me.txtCurrentQty.TabIndex = 2
        '
        'dtDateStamp
        '
        Me.dtDateStamp.Location = New System.Drawing.Point(149, 93)
        Me.dtDateStamp.Name = "dtDateStamp"
        Me.dtDateStamp.Size = New System.Drawing.Size(159, 21)
        Me.dtDateStamp.TabIndex = 3
        '
        'UltraLabel4
        '
        Me.UltraLabel4.Location = New System.Drawing.Point(12, 12)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(86, 23)
        Me.UltraLabel4.TabIndex = 30
        Me.UltraLabel4.Text = "Item No:"
        '
        'txtItemNo
        '
        Me.txtItemNo.Location = New System.Drawing.Point(149, 8)
        Me.txtItemNo.Name = "txtItemNo"
        Me.txtItemNo.Size = New System.Drawing.Size(159, 21)
        Me.txtItemNo.TabIndex = 0
        '
        'btnItem
        '
        Me.btnItem.Location = New System.Drawing.Point(314, 8)
        Me.btnItem.Name = "btnItem"
        Me.btnItem.Size = New System.Drawing.Size(36, 23)
        Me.btnItem.TabIndex = 6
        Me.btnItem.Text = "..."
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(144, 150)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 30)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "Save"
        '
        'lblMessage
        '
        Appearance1.ForeColor = System.Drawing.Color.Red
        Appearance1.TextHAlignAsString = "Right"
        Me.lblMessage.Appearance = Appearance1
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblMessage.Location = New System.Drawing.Point(12, 121)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(338, 23)
        Me.lblMessage.TabIndex = 54
        Me.lblMessage.Visible = False
        '
        'frmStockTake
        '
        Me.AcceptButton = Me.btnSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(362, 187)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnItem)
        Me.Controls.Add(Me.txtItemNo)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.dtDateStamp)
        Me.Controls.Add(Me.txtCurrentQty)
        Me.Controls.Add(Me.txtPreviousQty)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.btnExit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmStockTake"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stock Take"
        CType(Me.txtPreviousQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCurrentQty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDateStamp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtItemNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPreviousQty As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents txtCurrentQty As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents dtDateStamp As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtItemNo As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnItem As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnSave As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblMessage As Infragistics.Win.Misc.UltraLabel
End Class
