Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmItemAddEdit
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
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraExplorerBar1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UltraGroupBox8 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txtNotes As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel20 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox5 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents txtWeightUnit As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtDimensionUnit As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtUnitMeasure As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel18 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel17 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel16 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel15 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel14 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel13 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox6 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraLabel21 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtAltItemNo As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtItem As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDescription As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkInactive As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraGroupBox7 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraGroupBox3 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents chkCustomer As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkSupplier As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkPO As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents chkDateCode As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkPallet As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkLot As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkSerialNumber As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents dg As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents rbKit As System.Windows.Forms.RadioButton
    Friend WithEvents rbAssembly As System.Windows.Forms.RadioButton
    Friend WithEvents rbStandard As System.Windows.Forms.RadioButton
    Friend WithEvents UltraLabel22 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents curSalePrice As Infragistics.Win.UltraWinEditors.UltraCurrencyEditor
    Friend WithEvents curAvgCost As Infragistics.Win.UltraWinEditors.UltraCurrencyEditor
    Friend WithEvents curCost As Infragistics.Win.UltraWinEditors.UltraCurrencyEditor
    Friend WithEvents txtWeight As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents txtHeight As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents txtLength As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents txtWidth As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents txtCheckoutLength As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents UltraLabel27 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel26 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel25 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel24 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel23 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSalePriceLevel5 As Infragistics.Win.UltraWinEditors.UltraCurrencyEditor
    Friend WithEvents txtSalePriceLevel4 As Infragistics.Win.UltraWinEditors.UltraCurrencyEditor
    Friend WithEvents txtSalePriceLevel3 As Infragistics.Win.UltraWinEditors.UltraCurrencyEditor
    Friend WithEvents txtSalePriceLevel2 As Infragistics.Win.UltraWinEditors.UltraCurrencyEditor
    Friend WithEvents txtSalePriceLevel1 As Infragistics.Win.UltraWinEditors.UltraCurrencyEditor
    Friend WithEvents cmbTax As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbCat As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents lblMsg As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSupplier As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtManufacturer As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnSupplier As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnManufacturer As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtCatNo As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel28 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtSupplierPartNo As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel19 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents gridNav As ucGridNavigation
    Friend WithEvents UltraTabPageControl4 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents picItem As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents btnCalc As Infragistics.Win.Misc.UltraButton

    Dim m_blnTopMost As Boolean  'to set the top most property of this form
End Class
