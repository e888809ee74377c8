<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetPickingMachine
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetPickingMachine))
		Me.rdYes = New System.Windows.Forms.RadioButton()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.RadioButton2 = New System.Windows.Forms.RadioButton()
		Me.btnSaveExit = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'rdYes
		'
		resources.ApplyResources(Me.rdYes, "rdYes")
		Me.rdYes.Name = "rdYes"
		Me.rdYes.TabStop = True
		Me.rdYes.UseVisualStyleBackColor = True
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		'
		'RadioButton2
		'
		resources.ApplyResources(Me.RadioButton2, "RadioButton2")
		Me.RadioButton2.Name = "RadioButton2"
		Me.RadioButton2.TabStop = True
		Me.RadioButton2.UseVisualStyleBackColor = True
		'
		'btnSaveExit
		'
		resources.ApplyResources(Me.btnSaveExit, "btnSaveExit")
		Me.btnSaveExit.Name = "btnSaveExit"
		Me.btnSaveExit.UseVisualStyleBackColor = True
		'
		'frmSetPickingMachine
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.btnSaveExit)
		Me.Controls.Add(Me.RadioButton2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.rdYes)
		Me.Name = "frmSetPickingMachine"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents rdYes As System.Windows.Forms.RadioButton
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
	Friend WithEvents btnSaveExit As System.Windows.Forms.Button
End Class
