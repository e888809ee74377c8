<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateDefaultTasks
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkAdmin = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkMisc = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkLogistic = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.btnCreate = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.chkTravel = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkInduction = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        CType(Me.chkAdmin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMisc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLogistic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkTravel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInduction, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkAdmin
        '
        Me.chkAdmin.Location = New System.Drawing.Point(74, 27)
        Me.chkAdmin.Name = "chkAdmin"
        Me.chkAdmin.Size = New System.Drawing.Size(159, 20)
        Me.chkAdmin.TabIndex = 0
        Me.chkAdmin.Text = "Administration Task"
        '
        'chkMisc
        '
        Me.chkMisc.Checked = True
        Me.chkMisc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMisc.Enabled = False
        Me.chkMisc.Location = New System.Drawing.Point(74, 131)
        Me.chkMisc.Name = "chkMisc"
        Me.chkMisc.Size = New System.Drawing.Size(120, 20)
        Me.chkMisc.TabIndex = 1
        Me.chkMisc.Text = "Misc Task"
        '
        'chkLogistic
        '
        Me.chkLogistic.Location = New System.Drawing.Point(74, 53)
        Me.chkLogistic.Name = "chkLogistic"
        Me.chkLogistic.Size = New System.Drawing.Size(120, 20)
        Me.chkLogistic.TabIndex = 2
        Me.chkLogistic.Text = "Logistic Task"
        '
        'btnCreate
        '
        Me.btnCreate.Location = New System.Drawing.Point(12, 175)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(120, 30)
        Me.btnCreate.TabIndex = 3
        Me.btnCreate.Text = "Create"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(147, 175)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 30)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'chkTravel
        '
        Me.chkTravel.Location = New System.Drawing.Point(74, 79)
        Me.chkTravel.Name = "chkTravel"
        Me.chkTravel.Size = New System.Drawing.Size(120, 20)
        Me.chkTravel.TabIndex = 5
        Me.chkTravel.Text = "Travel Task"
        '
        'chkInduction
        '
        Me.chkInduction.Location = New System.Drawing.Point(74, 105)
        Me.chkInduction.Name = "chkInduction"
        Me.chkInduction.Size = New System.Drawing.Size(120, 20)
        Me.chkInduction.TabIndex = 6
        Me.chkInduction.Text = "Induction Task"
        '
        'frmCreateDefaultTasks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(279, 227)
        Me.Controls.Add(Me.chkInduction)
        Me.Controls.Add(Me.chkTravel)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.chkLogistic)
        Me.Controls.Add(Me.chkMisc)
        Me.Controls.Add(Me.chkAdmin)
        Me.Name = "frmCreateDefaultTasks"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create Default Tasks"
        CType(Me.chkAdmin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMisc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLogistic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkTravel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkInduction, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkAdmin As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkMisc As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkLogistic As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents btnCreate As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents chkTravel As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkInduction As Infragistics.Win.UltraWinEditors.UltraCheckEditor
End Class
