<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyEdit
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
        Me.txtCode = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbType = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtABN = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtWebsite = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtNote = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.chkIsActive = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.grpAddresses = New Infragistics.Win.Misc.UltraGroupBox()
        Me.dgAddresses = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtLine1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtLine2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbAddressType = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.btnAddressType = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbSuburb = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.btnSuburb = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbState = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.btnState = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbPostcode = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.btnPostcode = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbCountry = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.btnCountry = New Infragistics.Win.Misc.UltraButton()
        Me.btnNewAddress = New Infragistics.Win.Misc.UltraButton()
        Me.btnSaveAddress = New Infragistics.Win.Misc.UltraButton()
        Me.btnSaveExit = New Infragistics.Win.Misc.UltraButton()
        Me.btnExit = New Infragistics.Win.Misc.UltraButton()
        CType(Me.txtCode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtABN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtWebsite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grpAddresses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgAddresses, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLine1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLine2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAddressType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbSuburb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbState, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPostcode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbCountry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAddresses.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(15, 17)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "Code :"
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(148, 12)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(150, 21)
        Me.txtCode.TabIndex = 1
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(15, 44)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel2.TabIndex = 2
        Me.UltraLabel2.Text = "Name :"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(148, 39)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(282, 21)
        Me.txtName.TabIndex = 3
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(15, 71)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel3.TabIndex = 4
        Me.UltraLabel3.Text = "Company Type :"
        '
        'cmbType
        '
        Me.cmbType.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.cmbType.Location = New System.Drawing.Point(148, 66)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(282, 22)
        Me.cmbType.TabIndex = 5
        '
        'UltraLabel4
        '
        Me.UltraLabel4.Location = New System.Drawing.Point(15, 98)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel4.TabIndex = 6
        Me.UltraLabel4.Text = "ABN :"
        '
        'txtABN
        '
        Me.txtABN.Location = New System.Drawing.Point(148, 93)
        Me.txtABN.Name = "txtABN"
        Me.txtABN.Size = New System.Drawing.Size(150, 21)
        Me.txtABN.TabIndex = 7
        '
        'UltraLabel5
        '
        Me.UltraLabel5.Location = New System.Drawing.Point(15, 125)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel5.TabIndex = 8
        Me.UltraLabel5.Text = "Website :"
        '
        'txtWebsite
        '
        Me.txtWebsite.Location = New System.Drawing.Point(148, 120)
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Size = New System.Drawing.Size(282, 21)
        Me.txtWebsite.TabIndex = 9
        '
        'UltraLabel6
        '
        Me.UltraLabel6.Location = New System.Drawing.Point(15, 152)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(127, 23)
        Me.UltraLabel6.TabIndex = 10
        Me.UltraLabel6.Text = "Note :"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(148, 147)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(282, 48)
        Me.txtNote.TabIndex = 11
        '
        'chkIsActive
        '
        Me.chkIsActive.Location = New System.Drawing.Point(148, 201)
        Me.chkIsActive.Name = "chkIsActive"
        Me.chkIsActive.Size = New System.Drawing.Size(100, 20)
        Me.chkIsActive.TabIndex = 12
        Me.chkIsActive.Text = "Active"
        '
        'grpAddresses
        '
        Me.grpAddresses.Controls.Add(Me.btnSaveAddress)
        Me.grpAddresses.Controls.Add(Me.btnNewAddress)
        Me.grpAddresses.Controls.Add(Me.btnCountry)
        Me.grpAddresses.Controls.Add(Me.cmbCountry)
        Me.grpAddresses.Controls.Add(Me.UltraLabel13)
        Me.grpAddresses.Controls.Add(Me.btnPostcode)
        Me.grpAddresses.Controls.Add(Me.cmbPostcode)
        Me.grpAddresses.Controls.Add(Me.UltraLabel12)
        Me.grpAddresses.Controls.Add(Me.btnState)
        Me.grpAddresses.Controls.Add(Me.cmbState)
        Me.grpAddresses.Controls.Add(Me.UltraLabel11)
        Me.grpAddresses.Controls.Add(Me.btnSuburb)
        Me.grpAddresses.Controls.Add(Me.cmbSuburb)
        Me.grpAddresses.Controls.Add(Me.UltraLabel10)
        Me.grpAddresses.Controls.Add(Me.btnAddressType)
        Me.grpAddresses.Controls.Add(Me.cmbAddressType)
        Me.grpAddresses.Controls.Add(Me.UltraLabel9)
        Me.grpAddresses.Controls.Add(Me.txtLine2)
        Me.grpAddresses.Controls.Add(Me.UltraLabel8)
        Me.grpAddresses.Controls.Add(Me.txtLine1)
        Me.grpAddresses.Controls.Add(Me.UltraLabel7)
        Me.grpAddresses.Controls.Add(Me.dgAddresses)
        Me.grpAddresses.Location = New System.Drawing.Point(15, 227)
        Me.grpAddresses.Name = "grpAddresses"
        Me.grpAddresses.Size = New System.Drawing.Size(415, 374)
        Me.grpAddresses.TabIndex = 13
        Me.grpAddresses.Text = "Addresses"
        '
        'dgAddresses
        '
        Me.dgAddresses.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.dgAddresses.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgAddresses.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.dgAddresses.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgAddresses.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.dgAddresses.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.dgAddresses.Location = New System.Drawing.Point(6, 19)
        Me.dgAddresses.Name = "dgAddresses"
        Me.dgAddresses.Size = New System.Drawing.Size(403, 120)
        Me.dgAddresses.TabIndex = 0
        '
        'UltraLabel7
        '
        Me.UltraLabel7.Location = New System.Drawing.Point(6, 150)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(115, 23)
        Me.UltraLabel7.TabIndex = 1
        Me.UltraLabel7.Text = "Line 1 :"
        '
        'txtLine1
        '
        Me.txtLine1.Location = New System.Drawing.Point(127, 145)
        Me.txtLine1.Name = "txtLine1"
        Me.txtLine1.Size = New System.Drawing.Size(282, 21)
        Me.txtLine1.TabIndex = 2
        '
        'UltraLabel8
        '
        Me.UltraLabel8.Location = New System.Drawing.Point(6, 177)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(115, 23)
        Me.UltraLabel8.TabIndex = 3
        Me.UltraLabel8.Text = "Line 2 :"
        '
        'txtLine2
        '
        Me.txtLine2.Location = New System.Drawing.Point(127, 172)
        Me.txtLine2.Name = "txtLine2"
        Me.txtLine2.Size = New System.Drawing.Size(282, 21)
        Me.txtLine2.TabIndex = 4
        '
        'UltraLabel9
        '
        Me.UltraLabel9.Location = New System.Drawing.Point(6, 204)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(115, 23)
        Me.UltraLabel9.TabIndex = 5
        Me.UltraLabel9.Text = "Address Type :"
        '
        'cmbAddressType
        '
        Me.cmbAddressType.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.cmbAddressType.Location = New System.Drawing.Point(127, 199)
        Me.cmbAddressType.Name = "cmbAddressType"
        Me.cmbAddressType.Size = New System.Drawing.Size(238, 22)
        Me.cmbAddressType.TabIndex = 6
        '
        'btnAddressType
        '
        Me.btnAddressType.Location = New System.Drawing.Point(371, 199)
        Me.btnAddressType.Name = "btnAddressType"
        Me.btnAddressType.Size = New System.Drawing.Size(38, 23)
        Me.btnAddressType.TabIndex = 7
        Me.btnAddressType.Text = "..."
        '
        'UltraLabel10
        '
        Me.UltraLabel10.Location = New System.Drawing.Point(6, 231)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(115, 23)
        Me.UltraLabel10.TabIndex = 8
        Me.UltraLabel10.Text = "Suburb :"
        '
        'cmbSuburb
        '
        Me.cmbSuburb.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.cmbSuburb.Location = New System.Drawing.Point(127, 226)
        Me.cmbSuburb.Name = "cmbSuburb"
        Me.cmbSuburb.Size = New System.Drawing.Size(238, 22)
        Me.cmbSuburb.TabIndex = 9
        '
        'btnSuburb
        '
        Me.btnSuburb.Location = New System.Drawing.Point(371, 226)
        Me.btnSuburb.Name = "btnSuburb"
        Me.btnSuburb.Size = New System.Drawing.Size(38, 23)
        Me.btnSuburb.TabIndex = 10
        Me.btnSuburb.Text = "..."
        '
        'UltraLabel11
        '
        Me.UltraLabel11.Location = New System.Drawing.Point(6, 258)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(115, 23)
        Me.UltraLabel11.TabIndex = 11
        Me.UltraLabel11.Text = "State :"
        '
        'cmbState
        '
        Me.cmbState.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.cmbState.Location = New System.Drawing.Point(127, 253)
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(238, 22)
        Me.cmbState.TabIndex = 12
        '
        'btnState
        '
        Me.btnState.Location = New System.Drawing.Point(371, 253)
        Me.btnState.Name = "btnState"
        Me.btnState.Size = New System.Drawing.Size(38, 23)
        Me.btnState.TabIndex = 13
        Me.btnState.Text = "..."
        '
        'UltraLabel12
        '
        Me.UltraLabel12.Location = New System.Drawing.Point(6, 285)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(115, 23)
        Me.UltraLabel12.TabIndex = 14
        Me.UltraLabel12.Text = "Postcode :"
        '
        'cmbPostcode
        '
        Me.cmbPostcode.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.cmbPostcode.Location = New System.Drawing.Point(127, 280)
        Me.cmbPostcode.Name = "cmbPostcode"
        Me.cmbPostcode.Size = New System.Drawing.Size(238, 22)
        Me.cmbPostcode.TabIndex = 15
        '
        'btnPostcode
        '
        Me.btnPostcode.Location = New System.Drawing.Point(371, 280)
        Me.btnPostcode.Name = "btnPostcode"
        Me.btnPostcode.Size = New System.Drawing.Size(38, 23)
        Me.btnPostcode.TabIndex = 16
        Me.btnPostcode.Text = "..."
        '
        'UltraLabel13
        '
        Me.UltraLabel13.Location = New System.Drawing.Point(6, 312)
        Me.UltraLabel13.Name = "UltraLabel13"
        Me.UltraLabel13.Size = New System.Drawing.Size(115, 23)
        Me.UltraLabel13.TabIndex = 17
        Me.UltraLabel13.Text = "Country :"
        '
        'cmbCountry
        '
        Me.cmbCountry.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.cmbCountry.Location = New System.Drawing.Point(127, 307)
        Me.cmbCountry.Name = "cmbCountry"
        Me.cmbCountry.Size = New System.Drawing.Size(238, 22)
        Me.cmbCountry.TabIndex = 18
        '
        'btnCountry
        '
        Me.btnCountry.Location = New System.Drawing.Point(371, 307)
        Me.btnCountry.Name = "btnCountry"
        Me.btnCountry.Size = New System.Drawing.Size(38, 23)
        Me.btnCountry.TabIndex = 19
        Me.btnCountry.Text = "..."
        '
        'btnNewAddress
        '
        Me.btnNewAddress.Location = New System.Drawing.Point(203, 336)
        Me.btnNewAddress.Name = "btnNewAddress"
        Me.btnNewAddress.Size = New System.Drawing.Size(100, 30)
        Me.btnNewAddress.TabIndex = 20
        Me.btnNewAddress.Text = "New Address"
        '
        'btnSaveAddress
        '
        Me.btnSaveAddress.Location = New System.Drawing.Point(309, 336)
        Me.btnSaveAddress.Name = "btnSaveAddress"
        Me.btnSaveAddress.Size = New System.Drawing.Size(100, 30)
        Me.btnSaveAddress.TabIndex = 21
        Me.btnSaveAddress.Text = "Save Address"
        '
        'btnSaveExit
        '
        Me.btnSaveExit.Location = New System.Drawing.Point(224, 610)
        Me.btnSaveExit.Name = "btnSaveExit"
        Me.btnSaveExit.Size = New System.Drawing.Size(100, 30)
        Me.btnSaveExit.TabIndex = 14
        Me.btnSaveExit.Text = "Save/Exit"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(330, 610)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(100, 30)
        Me.btnExit.TabIndex = 15
        Me.btnExit.Text = "Exit"
        '
        'frmCompanyEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 679)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnSaveExit)
        Me.Controls.Add(Me.grpAddresses)
        Me.Controls.Add(Me.chkIsActive)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.UltraLabel6)
        Me.Controls.Add(Me.txtWebsite)
        Me.Controls.Add(Me.UltraLabel5)
        Me.Controls.Add(Me.txtABN)
        Me.Controls.Add(Me.UltraLabel4)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.UltraLabel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompanyEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Company Edit"
        CType(Me.txtCode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtABN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtWebsite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grpAddresses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgAddresses, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLine1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLine2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAddressType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbSuburb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbState, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPostcode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbCountry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAddresses.ResumeLayout(False)
        Me.grpAddresses.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCode As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbType As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtABN As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtWebsite As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtNote As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkIsActive As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents btnSaveExit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnExit As Infragistics.Win.Misc.UltraButton
    Friend WithEvents grpAddresses As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents dgAddresses As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLine1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtLine2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbAddressType As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents btnAddressType As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbSuburb As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents btnSuburb As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbState As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents btnState As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbPostcode As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents btnPostcode As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel13 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbCountry As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents btnCountry As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnNewAddress As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnSaveAddress As Infragistics.Win.Misc.UltraButton
End Class
