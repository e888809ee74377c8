<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceivedBySerial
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.lblItemNo = New Infragistics.Win.Misc.UltraLabel()
        Me.lblPallet = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPallet = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblLot = New Infragistics.Win.Misc.UltraLabel()
        Me.txtLot = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.dg = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.btnRange = New Infragistics.Win.Misc.UltraButton()
        Me.btnReceive = New Infragistics.Win.Misc.UltraButton()
        Me.btnExit = New Infragistics.Win.Misc.UltraButton()
        CType(Me.txtPallet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblItemNo
        '
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblItemNo.Appearance = Appearance1
        Me.lblItemNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemNo.Location = New System.Drawing.Point(12, 12)
        Me.lblItemNo.Name = "lblItemNo"
        Me.lblItemNo.Size = New System.Drawing.Size(401, 23)
        Me.lblItemNo.TabIndex = 0
        '
        'lblPallet
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblPallet.Appearance = Appearance2
        Me.lblPallet.Location = New System.Drawing.Point(12, 41)
        Me.lblPallet.Name = "lblPallet"
        Me.lblPallet.Size = New System.Drawing.Size(80, 23)
        Me.lblPallet.TabIndex = 1
        Me.lblPallet.Text = "Pallet :"
        '
        'txtPallet
        '
        Me.txtPallet.Location = New System.Drawing.Point(98, 43)
        Me.txtPallet.Name = "txtPallet"
        Me.txtPallet.Size = New System.Drawing.Size(184, 21)
        Me.txtPallet.TabIndex = 2
        '
        'lblLot
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblLot.Appearance = Appearance3
        Me.lblLot.Location = New System.Drawing.Point(12, 68)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(80, 23)
        Me.lblLot.TabIndex = 3
        Me.lblLot.Text = "Lot :"
        '
        'txtLot
        '
        Me.txtLot.Location = New System.Drawing.Point(98, 70)
        Me.txtLot.Name = "txtLot"
        Me.txtLot.Size = New System.Drawing.Size(184, 21)
        Me.txtLot.TabIndex = 4
        '
        'dg
        '
        Me.dg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dg.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.dg.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dg.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dg.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.dg.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dg.Location = New System.Drawing.Point(12, 97)
        Me.dg.Name = "dg"
        Me.dg.Size = New System.Drawing.Size(401, 200)
        Me.dg.TabIndex = 5
        '
        'btnRange
        '
        Me.btnRange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRange.Location = New System.Drawing.Point(12, 309)
        Me.btnRange.Name = "btnRange"
        Me.btnRange.Size = New System.Drawing.Size(120, 30)
        Me.btnRange.TabIndex = 6
        Me.btnRange.Text = "Range"
        '
        'btnReceive
        '
        Me.btnReceive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReceive.Location = New System.Drawing.Point(167, 309)
        Me.btnReceive.Name = "btnReceive"
        Me.btnReceive.Size = New System.Drawing.Size(120, 30)
        Me.btnReceive.TabIndex = 7
        Me.btnReceive.Text = "Receive"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.Location = New System.Drawing.Point(293, 309)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(120, 30)
        Me.btnExit.TabIndex = 8
        Me.btnExit.Text = "Exit"
        '
        'frmReceivedBySerial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(425, 351)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnReceive)
        Me.Controls.Add(Me.btnRange)
        Me.Controls.Add(Me.dg)
        Me.Controls.Add(Me.txtLot)
        Me.Controls.Add(Me.lblLot)
        Me.Controls.Add(Me.txtPallet)
        Me.Controls.Add(Me.lblPallet)
        Me.Controls.Add(Me.lblItemNo)
        Me.Name = "frmReceivedBySerial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receive Serial Numbers"
        CType(Me.txtPallet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblItemNo As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblPallet As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPallet As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblLot As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLot As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents dg As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnRange As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnReceive As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnExit As Infragistics.Win.Misc.UltraButton
End Class
