<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReceiveBulkSerial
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
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnImport = New Infragistics.Win.Misc.UltraButton()
        Me.txtPrefix = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtSuffix = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblSample = New Infragistics.Win.Misc.UltraLabel()
        Me.btnExit = New Infragistics.Win.Misc.UltraButton()
        Me.lblPallet = New Infragistics.Win.Misc.UltraLabel()
        Me.lblItemNo = New Infragistics.Win.Misc.UltraLabel()
        Me.lblLot = New Infragistics.Win.Misc.UltraLabel()
        Me.txtStart = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtEnd = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        CType(Me.txtPrefix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSuffix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraLabel1
        '
        Appearance12.TextHAlignAsString = "Right"
        Appearance12.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance12
        Me.UltraLabel1.Location = New System.Drawing.Point(46, 170)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "Start Sequence :"
        '
        'UltraLabel2
        '
        Appearance11.TextHAlignAsString = "Right"
        Appearance11.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance11
        Me.UltraLabel2.Location = New System.Drawing.Point(46, 197)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel2.TabIndex = 1
        Me.UltraLabel2.Text = "End Sequence :"
        '
        'btnImport
        '
        Me.btnImport.Location = New System.Drawing.Point(167, 255)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(120, 30)
        Me.btnImport.TabIndex = 4
        Me.btnImport.Text = "Process"
        '
        'txtPrefix
        '
        Me.txtPrefix.Location = New System.Drawing.Point(152, 118)
        Me.txtPrefix.Name = "txtPrefix"
        Me.txtPrefix.Size = New System.Drawing.Size(184, 21)
        Me.txtPrefix.TabIndex = 0
        '
        'UltraLabel3
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.UltraLabel3.Appearance = Appearance9
        Me.UltraLabel3.Location = New System.Drawing.Point(46, 116)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel3.TabIndex = 6
        Me.UltraLabel3.Text = "Prefix :"
        '
        'txtSuffix
        '
        Me.txtSuffix.Location = New System.Drawing.Point(152, 145)
        Me.txtSuffix.Name = "txtSuffix"
        Me.txtSuffix.Size = New System.Drawing.Size(184, 21)
        Me.txtSuffix.TabIndex = 1
        '
        'UltraLabel4
        '
        Appearance10.TextHAlignAsString = "Right"
        Appearance10.TextVAlignAsString = "Middle"
        Me.UltraLabel4.Appearance = Appearance10
        Me.UltraLabel4.Location = New System.Drawing.Point(46, 143)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(100, 23)
        Me.UltraLabel4.TabIndex = 8
        Me.UltraLabel4.Text = "Suffix :"
        '
        'lblSample
        '
        Appearance6.TextHAlignAsString = "Center"
        Appearance6.TextVAlignAsString = "Middle"
        Me.lblSample.Appearance = Appearance6
        Me.lblSample.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSample.Location = New System.Drawing.Point(12, 226)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.Size = New System.Drawing.Size(398, 23)
        Me.lblSample.TabIndex = 10
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(293, 255)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(120, 30)
        Me.btnExit.TabIndex = 5
        Me.btnExit.Text = "Exit"
        '
        'lblPallet
        '
        Appearance7.TextVAlignAsString = "Middle"
        Me.lblPallet.Appearance = Appearance7
        Me.lblPallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPallet.Location = New System.Drawing.Point(12, 41)
        Me.lblPallet.Name = "lblPallet"
        Me.lblPallet.Size = New System.Drawing.Size(401, 23)
        Me.lblPallet.TabIndex = 16
        Me.lblPallet.Text = "Suffix :"
        '
        'lblItemNo
        '
        Appearance8.TextVAlignAsString = "Middle"
        Me.lblItemNo.Appearance = Appearance8
        Me.lblItemNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemNo.Location = New System.Drawing.Point(12, 12)
        Me.lblItemNo.Name = "lblItemNo"
        Me.lblItemNo.Size = New System.Drawing.Size(401, 23)
        Me.lblItemNo.TabIndex = 15
        Me.lblItemNo.Text = "Prefix :"
        '
        'lblLot
        '
        Appearance5.TextVAlignAsString = "Middle"
        Me.lblLot.Appearance = Appearance5
        Me.lblLot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLot.Location = New System.Drawing.Point(12, 70)
        Me.lblLot.Name = "lblLot"
        Me.lblLot.Size = New System.Drawing.Size(401, 23)
        Me.lblLot.TabIndex = 14
        Me.lblLot.Text = "Start Sequence :"
        '
        'txtStart
        '
        Me.txtStart.Location = New System.Drawing.Point(152, 172)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(184, 21)
        Me.txtStart.TabIndex = 2
        '
        'txtEnd
        '
        Me.txtEnd.Location = New System.Drawing.Point(152, 199)
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(184, 21)
        Me.txtEnd.TabIndex = 3
        '
        'frmReceiveBulkSerial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 301)
        Me.Controls.Add(Me.txtEnd)
        Me.Controls.Add(Me.txtStart)
        Me.Controls.Add(Me.lblPallet)
        Me.Controls.Add(Me.lblItemNo)
        Me.Controls.Add(Me.lblLot)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.lblSample)
        Me.Controls.Add(Me.txtSuffix)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.txtPrefix)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.btnImport)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Name = "frmReceiveBulkSerial"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receive Bulk Serial"
        Me.TopMost = True
        CType(Me.txtPrefix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSuffix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnImport As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtPrefix As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSuffix As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblSample As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnExit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblPallet As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblItemNo As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblLot As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtStart As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtEnd As Infragistics.Win.UltraWinEditors.UltraTextEditor
End Class
