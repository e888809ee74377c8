<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintLabelQuantity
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPrintQty = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.rdLabelFormat1 = New System.Windows.Forms.RadioButton()
        Me.rdLabelFormat2 = New System.Windows.Forms.RadioButton()
        CType(Me.txtPrintQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(34, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Number of Labels :"
        '
        'txtPrintQty
        '
        Me.txtPrintQty.Location = New System.Drawing.Point(180, 29)
        Me.txtPrintQty.Name = "txtPrintQty"
        Me.txtPrintQty.Size = New System.Drawing.Size(125, 21)
        Me.txtPrintQty.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(180, 71)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(125, 41)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(37, 71)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(125, 41)
        Me.btnPrint.TabIndex = 5
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'rdLabelFormat1
        '
        Me.rdLabelFormat1.AutoSize = True
        Me.rdLabelFormat1.Checked = True
        Me.rdLabelFormat1.Location = New System.Drawing.Point(37, 150)
        Me.rdLabelFormat1.Name = "rdLabelFormat1"
        Me.rdLabelFormat1.Size = New System.Drawing.Size(95, 17)
        Me.rdLabelFormat1.TabIndex = 7
        Me.rdLabelFormat1.TabStop = True
        Me.rdLabelFormat1.Text = "Label Format 1"
        Me.rdLabelFormat1.UseVisualStyleBackColor = True
        '
        'rdLabelFormat2
        '
        Me.rdLabelFormat2.AutoSize = True
        Me.rdLabelFormat2.Location = New System.Drawing.Point(180, 150)
        Me.rdLabelFormat2.Name = "rdLabelFormat2"
        Me.rdLabelFormat2.Size = New System.Drawing.Size(95, 17)
        Me.rdLabelFormat2.TabIndex = 8
        Me.rdLabelFormat2.Text = "Label Format 2"
        Me.rdLabelFormat2.UseVisualStyleBackColor = True
        '
        'frmPrintLabelQuantity
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(349, 203)
        Me.ControlBox = False
        Me.Controls.Add(Me.rdLabelFormat2)
        Me.Controls.Add(Me.rdLabelFormat1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.txtPrintQty)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPrintLabelQuantity"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Label Quantity"
        Me.TopMost = True
        CType(Me.txtPrintQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPrintQty As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents rdLabelFormat1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdLabelFormat2 As System.Windows.Forms.RadioButton
End Class
