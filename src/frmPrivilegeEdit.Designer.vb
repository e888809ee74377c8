<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrivilegeEdit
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
        Dim UltraLabel1Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim UltraLabel2Appearance As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrivilegeEdit))
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPrivilegeDescription = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.btnSaveExit = New Infragistics.Win.Misc.UltraButton()
        Me.btnExit = New Infragistics.Win.Misc.UltraButton()
        Me.txtPrivilegeLevel = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.chkIsActive = New System.Windows.Forms.CheckBox()
        CType(Me.txtPrivilegeDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPrivilegeLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraLabel1
        '
        UltraLabel1Appearance.TextHAlignAsString = "Right"
        UltraLabel1Appearance.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = UltraLabel1Appearance
        Me.UltraLabel1.Location = New System.Drawing.Point(34, 10)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(93, 23)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "Level :"
        '
        'UltraLabel2
        '
        UltraLabel2Appearance.TextHAlignAsString = "Right"
        UltraLabel2Appearance.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = UltraLabel2Appearance
        Me.UltraLabel2.Location = New System.Drawing.Point(4, 39)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(123, 23)
        Me.UltraLabel2.TabIndex = 2
        Me.UltraLabel2.Text = "Description :"
        '
        'txtPrivilegeDescription
        '
        Me.txtPrivilegeDescription.Location = New System.Drawing.Point(133, 37)
        Me.txtPrivilegeDescription.Name = "txtPrivilegeDescription"
        Me.txtPrivilegeDescription.Size = New System.Drawing.Size(260, 21)
        Me.txtPrivilegeDescription.TabIndex = 1
        '
        'btnSaveExit
        '
        Me.btnSaveExit.Location = New System.Drawing.Point(187, 106)
        Me.btnSaveExit.Name = "btnSaveExit"
        Me.btnSaveExit.Size = New System.Drawing.Size(100, 30)
        Me.btnSaveExit.TabIndex = 3
        Me.btnSaveExit.Text = "Save/Exit"
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(293, 106)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 30)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit"
        '
        'txtPrivilegeLevel
        '
        Me.txtPrivilegeLevel.Location = New System.Drawing.Point(133, 12)
        Me.txtPrivilegeLevel.Name = "txtPrivilegeLevel"
        Me.txtPrivilegeLevel.PromptChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.txtPrivilegeLevel.Size = New System.Drawing.Size(99, 21)
        Me.txtPrivilegeLevel.TabIndex = 0
        '
        'chkIsActive
        '
        Me.chkIsActive.AutoSize = True
        Me.chkIsActive.Location = New System.Drawing.Point(133, 64)
        Me.chkIsActive.Name = "chkIsActive"
        Me.chkIsActive.Size = New System.Drawing.Size(67, 17)
        Me.chkIsActive.TabIndex = 5
        Me.chkIsActive.Text = "Is Active"
        Me.chkIsActive.UseVisualStyleBackColor = True
        '
        'frmPrivilegeEdit
        '
        Me.AcceptButton = Me.btnSaveExit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(405, 155)
        Me.ControlBox = False
        Me.Controls.Add(Me.chkIsActive)
        Me.Controls.Add(Me.txtPrivilegeLevel)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSaveExit)
        Me.Controls.Add(Me.txtPrivilegeDescription)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.UltraLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrivilegeEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Privilege Edit"
        CType(Me.txtPrivilegeDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPrivilegeLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPrivilegeDescription As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnSaveExit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnExit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtPrivilegeLevel As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents chkIsActive As System.Windows.Forms.CheckBox
End Class
