<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchaseOrderAddEdit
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
        Me.components = New System.ComponentModel.Container()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraGridBand1 As Infragistics.Win.UltraWinGrid.UltraGridBand = New Infragistics.Win.UltraWinGrid.UltraGridBand("vwPurchaseOrderItem", -1)
        Dim UltraGridColumn1 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseOrderItemID")
        Dim UltraGridColumn2 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseOrderID")
        Dim UltraGridColumn3 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemID")
        Dim UltraGridColumn4 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemNo")
        Dim UltraGridColumn5 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemAltNo")
        Dim UltraGridColumn6 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemSupplierPartNo")
        Dim UltraGridColumn7 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemCategoryNo")
        Dim UltraGridColumn8 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemDescription")
        Dim UltraGridColumn9 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseOrderItemComment")
        Dim UltraGridColumn10 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseOrderItemQty")
        Dim UltraGridColumn11 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("PurchaseOrderItemReceivedQty")
        Dim UltraGridColumn12 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemTrackedBySerialNumber")
        Dim UltraGridColumn13 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemTrackedByPallet")
        Dim UltraGridColumn14 As Infragistics.Win.UltraWinGrid.UltraGridColumn = New Infragistics.Win.UltraWinGrid.UltraGridColumn("ItemTrackedByLot")
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraTab1 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim UltraTab2 As Infragistics.Win.UltraWinTabControl.UltraTab = New Infragistics.Win.UltraWinTabControl.UltraTab()
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim UltraExplorerBarItem8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchaseOrderAddEdit))
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboSupContact = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cboSupplier = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbPODate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnSupContact = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbPODateRequired = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.txtEmail = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblMsg = New Infragistics.Win.Misc.UltraLabel()
        Me.txtStatus = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.btnSupplier = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtConfirmingto = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtShipvia = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtRequisitioner = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtShipto = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsClosed = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.txtNote = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPONo = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.dgItemEdit = New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate()
        Me.ugcpPurchaseOrderItemQty = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblPurchaseOrderItemQty = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpPurchaseOrderItemComment = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblPurchaseOrderItemComment = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpPurchaseOrderItemID = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.btnTemplateOk = New Infragistics.Win.Misc.UltraButton()
        Me.btnTemplateCancel = New Infragistics.Win.Misc.UltraButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dg = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.DsPurchaseOrderItemBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsPurchaseOrderItem = New Global.dsPurchaseOrderItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.UltraTabControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.UltraExplorerBar1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.cboSupContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPODate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPODateRequired, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtConfirmingto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipvia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtRequisitioner, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtShipto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsClosed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPONo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.dgItemEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dgItemEdit.SuspendLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPurchaseOrderItemBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsPurchaseOrderItem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabControl1.SuspendLayout()
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.UltraGroupBox1)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(1, 23)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(1058, 614)
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.Label4)
        Me.UltraGroupBox1.Controls.Add(Me.cboSupContact)
        Me.UltraGroupBox1.Controls.Add(Me.cboSupplier)
        Me.UltraGroupBox1.Controls.Add(Me.cmbPODate)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel5)
        Me.UltraGroupBox1.Controls.Add(Me.btnSupContact)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel12)
        Me.UltraGroupBox1.Controls.Add(Me.cmbPODateRequired)
        Me.UltraGroupBox1.Controls.Add(Me.txtEmail)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel11)
        Me.UltraGroupBox1.Controls.Add(Me.lblMsg)
        Me.UltraGroupBox1.Controls.Add(Me.txtStatus)
        Me.UltraGroupBox1.Controls.Add(Me.btnSupplier)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel10)
        Me.UltraGroupBox1.Controls.Add(Me.txtConfirmingto)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel9)
        Me.UltraGroupBox1.Controls.Add(Me.txtShipvia)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel8)
        Me.UltraGroupBox1.Controls.Add(Me.txtRequisitioner)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel7)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel3)
        Me.UltraGroupBox1.Controls.Add(Me.txtShipto)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel2)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel6)
        Me.UltraGroupBox1.Controls.Add(Me.chkIsClosed)
        Me.UltraGroupBox1.Controls.Add(Me.txtNote)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel4)
        Me.UltraGroupBox1.Controls.Add(Me.txtPONo)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel1)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(1058, 614)
        Me.UltraGroupBox1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 595)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(217, 16)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Save - CNTRL+S     Exit - CNTRL+X"
        '
        'cboSupContact
        '
        Me.cboSupContact.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.SuggestAppend
        Appearance1.BackColor = System.Drawing.SystemColors.Window
        Appearance1.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboSupContact.DisplayLayout.Appearance = Appearance1
        Me.cboSupContact.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboSupContact.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance2.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance2.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance2.BorderColor = System.Drawing.SystemColors.Window
        Me.cboSupContact.DisplayLayout.GroupByBox.Appearance = Appearance2
        Appearance3.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboSupContact.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance3
        Me.cboSupContact.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance4.BackColor2 = System.Drawing.SystemColors.Control
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance4.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboSupContact.DisplayLayout.GroupByBox.PromptAppearance = Appearance4
        Me.cboSupContact.DisplayLayout.MaxColScrollRegions = 1
        Me.cboSupContact.DisplayLayout.MaxRowScrollRegions = 1
        Appearance5.BackColor = System.Drawing.SystemColors.Window
        Appearance5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSupContact.DisplayLayout.Override.ActiveCellAppearance = Appearance5
        Appearance6.BackColor = System.Drawing.SystemColors.Highlight
        Appearance6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cboSupContact.DisplayLayout.Override.ActiveRowAppearance = Appearance6
        Me.cboSupContact.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cboSupContact.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance7.BackColor = System.Drawing.SystemColors.Window
        Me.cboSupContact.DisplayLayout.Override.CardAreaAppearance = Appearance7
        Appearance8.BorderColor = System.Drawing.Color.Silver
        Appearance8.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cboSupContact.DisplayLayout.Override.CellAppearance = Appearance8
        Me.cboSupContact.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cboSupContact.DisplayLayout.Override.CellPadding = 0
        Appearance9.BackColor = System.Drawing.SystemColors.Control
        Appearance9.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance9.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance9.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance9.BorderColor = System.Drawing.SystemColors.Window
        Me.cboSupContact.DisplayLayout.Override.GroupByRowAppearance = Appearance9
        Appearance10.TextHAlignAsString = "Left"
        Me.cboSupContact.DisplayLayout.Override.HeaderAppearance = Appearance10
        Me.cboSupContact.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cboSupContact.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Me.cboSupContact.DisplayLayout.Override.RowAppearance = Appearance11
        Me.cboSupContact.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance12.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cboSupContact.DisplayLayout.Override.TemplateAddRowAppearance = Appearance12
        Me.cboSupContact.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cboSupContact.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cboSupContact.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cboSupContact.Enabled = False
        Me.cboSupContact.Location = New System.Drawing.Point(141, 150)
        Me.cboSupContact.MaxDropDownItems = 20
        Me.cboSupContact.Name = "cboSupContact"
        Me.cboSupContact.Size = New System.Drawing.Size(240, 22)
        Me.cboSupContact.TabIndex = 3
        '
        'cboSupplier
        '
        Me.cboSupplier.AutoCompleteMode = Infragistics.Win.AutoCompleteMode.SuggestAppend
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Appearance13.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.cboSupplier.DisplayLayout.Appearance = Appearance13
        Me.cboSupplier.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.cboSupplier.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance14.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance14.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance14.BorderColor = System.Drawing.SystemColors.Window
        Me.cboSupplier.DisplayLayout.GroupByBox.Appearance = Appearance14
        Appearance15.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboSupplier.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance15
        Me.cboSupplier.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance16.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance16.BackColor2 = System.Drawing.SystemColors.Control
        Appearance16.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance16.ForeColor = System.Drawing.SystemColors.GrayText
        Me.cboSupplier.DisplayLayout.GroupByBox.PromptAppearance = Appearance16
        Me.cboSupplier.DisplayLayout.MaxColScrollRegions = 1
        Me.cboSupplier.DisplayLayout.MaxRowScrollRegions = 1
        Appearance17.BackColor = System.Drawing.SystemColors.Window
        Appearance17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cboSupplier.DisplayLayout.Override.ActiveCellAppearance = Appearance17
        Appearance18.BackColor = System.Drawing.SystemColors.Highlight
        Appearance18.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cboSupplier.DisplayLayout.Override.ActiveRowAppearance = Appearance18
        Me.cboSupplier.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.cboSupplier.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance19.BackColor = System.Drawing.SystemColors.Window
        Me.cboSupplier.DisplayLayout.Override.CardAreaAppearance = Appearance19
        Appearance20.BorderColor = System.Drawing.Color.Silver
        Appearance20.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.cboSupplier.DisplayLayout.Override.CellAppearance = Appearance20
        Me.cboSupplier.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.cboSupplier.DisplayLayout.Override.CellPadding = 0
        Appearance21.BackColor = System.Drawing.SystemColors.Control
        Appearance21.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance21.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance21.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance21.BorderColor = System.Drawing.SystemColors.Window
        Me.cboSupplier.DisplayLayout.Override.GroupByRowAppearance = Appearance21
        Appearance22.TextHAlignAsString = "Left"
        Me.cboSupplier.DisplayLayout.Override.HeaderAppearance = Appearance22
        Me.cboSupplier.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.cboSupplier.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance23.BackColor = System.Drawing.SystemColors.Window
        Appearance23.BorderColor = System.Drawing.Color.Silver
        Me.cboSupplier.DisplayLayout.Override.RowAppearance = Appearance23
        Me.cboSupplier.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance24.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cboSupplier.DisplayLayout.Override.TemplateAddRowAppearance = Appearance24
        Me.cboSupplier.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.cboSupplier.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.cboSupplier.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.cboSupplier.Enabled = False
        Me.cboSupplier.Location = New System.Drawing.Point(141, 122)
        Me.cboSupplier.MaxDropDownItems = 20
        Me.cboSupplier.Name = "cboSupplier"
        Me.cboSupplier.Size = New System.Drawing.Size(240, 22)
        Me.cboSupplier.TabIndex = 2
        '
        'cmbPODate
        '
        Me.cmbPODate.Location = New System.Drawing.Point(540, 97)
        Me.cmbPODate.Name = "cmbPODate"
        Me.cmbPODate.Size = New System.Drawing.Size(240, 21)
        Me.cmbPODate.TabIndex = 5
        Me.cmbPODate.TabStop = False
        '
        'UltraLabel5
        '
        Me.UltraLabel5.Location = New System.Drawing.Point(459, 99)
        Me.UltraLabel5.Name = "UltraLabel5"
        Me.UltraLabel5.Size = New System.Drawing.Size(75, 23)
        Me.UltraLabel5.TabIndex = 46
        Me.UltraLabel5.Text = "Date Placed:"
        '
        'btnSupContact
        '
        Me.btnSupContact.Location = New System.Drawing.Point(387, 150)
        Me.btnSupContact.Name = "btnSupContact"
        Me.btnSupContact.Size = New System.Drawing.Size(32, 23)
        Me.btnSupContact.TabIndex = 44
        Me.btnSupContact.Text = "..."
        '
        'UltraLabel12
        '
        Me.UltraLabel12.Location = New System.Drawing.Point(48, 152)
        Me.UltraLabel12.Name = "UltraLabel12"
        Me.UltraLabel12.Size = New System.Drawing.Size(101, 23)
        Me.UltraLabel12.TabIndex = 43
        Me.UltraLabel12.Text = "Supplier Contact:"
        '
        'cmbPODateRequired
        '
        Me.cmbPODateRequired.Location = New System.Drawing.Point(141, 95)
        Me.cmbPODateRequired.Name = "cmbPODateRequired"
        Me.cmbPODateRequired.Size = New System.Drawing.Size(240, 21)
        Me.cmbPODateRequired.TabIndex = 1
        Me.cmbPODateRequired.TabStop = False
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(540, 124)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.ReadOnly = True
        Me.txtEmail.Size = New System.Drawing.Size(240, 21)
        Me.txtEmail.TabIndex = 6
        '
        'UltraLabel11
        '
        Me.UltraLabel11.Location = New System.Drawing.Point(459, 126)
        Me.UltraLabel11.Name = "UltraLabel11"
        Me.UltraLabel11.Size = New System.Drawing.Size(60, 23)
        Me.UltraLabel11.TabIndex = 30
        Me.UltraLabel11.Text = "Email:"
        '
        'lblMsg
        '
        Appearance25.ForeColor = System.Drawing.Color.Red
        Appearance25.TextHAlignAsString = "Right"
        Me.lblMsg.Appearance = Appearance25
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.Location = New System.Drawing.Point(48, 361)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(732, 23)
        Me.lblMsg.TabIndex = 29
        Me.lblMsg.Visible = False
        '
        'txtStatus
        '
        Me.txtStatus.Location = New System.Drawing.Point(540, 244)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(240, 21)
        Me.txtStatus.TabIndex = 10
        '
        'btnSupplier
        '
        Me.btnSupplier.Location = New System.Drawing.Point(387, 122)
        Me.btnSupplier.Name = "btnSupplier"
        Me.btnSupplier.Size = New System.Drawing.Size(32, 23)
        Me.btnSupplier.TabIndex = 27
        Me.btnSupplier.Text = "..."
        '
        'UltraLabel10
        '
        Appearance26.ForeColor = System.Drawing.Color.Red
        Me.UltraLabel10.Appearance = Appearance26
        Me.UltraLabel10.Location = New System.Drawing.Point(48, 125)
        Me.UltraLabel10.Name = "UltraLabel10"
        Me.UltraLabel10.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel10.TabIndex = 25
        Me.UltraLabel10.Text = "Supplier:"
        '
        'txtConfirmingto
        '
        Me.txtConfirmingto.Location = New System.Drawing.Point(540, 151)
        Me.txtConfirmingto.Name = "txtConfirmingto"
        Me.txtConfirmingto.Size = New System.Drawing.Size(240, 21)
        Me.txtConfirmingto.TabIndex = 7
        '
        'UltraLabel9
        '
        Me.UltraLabel9.Location = New System.Drawing.Point(459, 154)
        Me.UltraLabel9.Name = "UltraLabel9"
        Me.UltraLabel9.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel9.TabIndex = 23
        Me.UltraLabel9.Text = "Confirming to:"
        '
        'txtShipvia
        '
        Me.txtShipvia.Location = New System.Drawing.Point(141, 244)
        Me.txtShipvia.Name = "txtShipvia"
        Me.txtShipvia.Size = New System.Drawing.Size(240, 21)
        Me.txtShipvia.TabIndex = 9
        '
        'UltraLabel8
        '
        Me.UltraLabel8.Location = New System.Drawing.Point(48, 245)
        Me.UltraLabel8.Name = "UltraLabel8"
        Me.UltraLabel8.Size = New System.Drawing.Size(66, 23)
        Me.UltraLabel8.TabIndex = 21
        Me.UltraLabel8.Text = "Ship via:"
        '
        'txtRequisitioner
        '
        Me.txtRequisitioner.Location = New System.Drawing.Point(540, 68)
        Me.txtRequisitioner.Name = "txtRequisitioner"
        Me.txtRequisitioner.Size = New System.Drawing.Size(240, 21)
        Me.txtRequisitioner.TabIndex = 4
        '
        'UltraLabel7
        '
        Me.UltraLabel7.Location = New System.Drawing.Point(459, 68)
        Me.UltraLabel7.Name = "UltraLabel7"
        Me.UltraLabel7.Size = New System.Drawing.Size(87, 23)
        Me.UltraLabel7.TabIndex = 19
        Me.UltraLabel7.Text = "Requisitioner:"
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(459, 243)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(60, 23)
        Me.UltraLabel3.TabIndex = 17
        Me.UltraLabel3.Text = "Status:"
        '
        'txtShipto
        '
        Me.txtShipto.Location = New System.Drawing.Point(141, 179)
        Me.txtShipto.Multiline = True
        Me.txtShipto.Name = "txtShipto"
        Me.txtShipto.Size = New System.Drawing.Size(639, 58)
        Me.txtShipto.TabIndex = 8
        '
        'UltraLabel2
        '
        Appearance27.ForeColor = System.Drawing.Color.Black
        Me.UltraLabel2.Appearance = Appearance27
        Me.UltraLabel2.Location = New System.Drawing.Point(48, 179)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(55, 23)
        Me.UltraLabel2.TabIndex = 15
        Me.UltraLabel2.Text = "Ship To:"
        '
        'UltraLabel6
        '
        Me.UltraLabel6.Location = New System.Drawing.Point(48, 97)
        Me.UltraLabel6.Name = "UltraLabel6"
        Me.UltraLabel6.Size = New System.Drawing.Size(87, 23)
        Me.UltraLabel6.TabIndex = 14
        Me.UltraLabel6.Text = "Date Required:"
        '
        'chkIsClosed
        '
        Me.chkIsClosed.Location = New System.Drawing.Point(141, 335)
        Me.chkIsClosed.Name = "chkIsClosed"
        Me.chkIsClosed.Size = New System.Drawing.Size(68, 20)
        Me.chkIsClosed.TabIndex = 12
        Me.chkIsClosed.Text = "Is closed"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(141, 271)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(639, 58)
        Me.txtNote.TabIndex = 11
        '
        'UltraLabel4
        '
        Me.UltraLabel4.Location = New System.Drawing.Point(48, 271)
        Me.UltraLabel4.Name = "UltraLabel4"
        Me.UltraLabel4.Size = New System.Drawing.Size(55, 23)
        Me.UltraLabel4.TabIndex = 7
        Me.UltraLabel4.Text = "Note:"
        '
        'txtPONo
        '
        Me.txtPONo.Location = New System.Drawing.Point(141, 67)
        Me.txtPONo.Name = "txtPONo"
        Me.txtPONo.Size = New System.Drawing.Size(240, 21)
        Me.txtPONo.TabIndex = 0
        '
        'UltraLabel1
        '
        Appearance28.ForeColor = System.Drawing.Color.Red
        Me.UltraLabel1.Appearance = Appearance28
        Me.UltraLabel1.Location = New System.Drawing.Point(48, 68)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(76, 23)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "PO Number:"
        '
        'UltraTabPageControl2
        '
        Me.UltraTabPageControl2.Controls.Add(Me.dgItemEdit)
        Me.UltraTabPageControl2.Controls.Add(Me.Label2)
        Me.UltraTabPageControl2.Controls.Add(Me.dg)
        Me.UltraTabPageControl2.Enabled = False
        Me.UltraTabPageControl2.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl2.Name = "UltraTabPageControl2"
        Me.UltraTabPageControl2.Size = New System.Drawing.Size(1058, 614)
        '
        'dgItemEdit
        '
        Me.dgItemEdit.AutoScroll = True
        Me.dgItemEdit.BandHierarchyLevel = 0
        Me.dgItemEdit.BandKey = "vwPurchaseOrderItem"
        Me.dgItemEdit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgItemEdit.ColumnData.AddRange(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData() {New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("PurchaseOrderItemID", GetType(Long), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("PurchaseOrderID", GetType(Long), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ItemID", GetType(Long), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ItemNo", GetType(String), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ItemAltNo", GetType(String), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ItemSupplierPartNo", GetType(String), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ItemCategoryNo", GetType(String), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ItemDescription", GetType(String), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("PurchaseOrderItemComment", GetType(String), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("PurchaseOrderItemQty", GetType(Integer), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("PurchaseOrderItemReceivedQty", GetType(Integer), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ItemTrackedBySerialNumber", GetType(Boolean), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ItemTrackedByPallet", GetType(Boolean), "vwPurchaseOrderItem", 0), New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ItemTrackedByLot", GetType(Boolean), "vwPurchaseOrderItem", 0)})
        Me.dgItemEdit.Controls.Add(Me.ugcpPurchaseOrderItemQty)
        Me.dgItemEdit.Controls.Add(Me.lblPurchaseOrderItemQty)
        Me.dgItemEdit.Controls.Add(Me.ugcpPurchaseOrderItemComment)
        Me.dgItemEdit.Controls.Add(Me.lblPurchaseOrderItemComment)
        Me.dgItemEdit.Controls.Add(Me.ugcpPurchaseOrderItemID)
        Me.dgItemEdit.Controls.Add(Me.btnTemplateOk)
        Me.dgItemEdit.Controls.Add(Me.btnTemplateCancel)
        Me.dgItemEdit.DialogSettings.AcceptButton = Me.btnTemplateOk
        Me.dgItemEdit.DialogSettings.CancelButton = Me.btnTemplateCancel
        Me.dgItemEdit.Location = New System.Drawing.Point(234, 169)
        Me.dgItemEdit.Name = "dgItemEdit"
        Me.dgItemEdit.Size = New System.Drawing.Size(363, 154)
        Me.dgItemEdit.TabIndex = 5
        Me.dgItemEdit.Visible = False
        '
        'ugcpPurchaseOrderItemQty
        '
        Me.ugcpPurchaseOrderItemQty.ColumnKey = "PurchaseOrderItemQty"
        Me.ugcpPurchaseOrderItemQty.Location = New System.Drawing.Point(109, 43)
        Me.ugcpPurchaseOrderItemQty.Name = "ugcpPurchaseOrderItemQty"
        Me.ugcpPurchaseOrderItemQty.Size = New System.Drawing.Size(120, 20)
        Me.ugcpPurchaseOrderItemQty.TabIndex = 5
        Me.ugcpPurchaseOrderItemQty.Text = "Band or column does not exist."
        '
        'lblPurchaseOrderItemQty
        '
        Appearance29.TextHAlignAsString = "Right"
        Appearance29.TextVAlignAsString = "Middle"
        Me.lblPurchaseOrderItemQty.Appearance = Appearance29
        Me.lblPurchaseOrderItemQty.Location = New System.Drawing.Point(3, 43)
        Me.lblPurchaseOrderItemQty.Name = "lblPurchaseOrderItemQty"
        Me.lblPurchaseOrderItemQty.Size = New System.Drawing.Size(100, 20)
        Me.lblPurchaseOrderItemQty.TabIndex = 4
        Me.lblPurchaseOrderItemQty.Tag = "PurchaseOrderItemQty"
        Me.lblPurchaseOrderItemQty.Text = "Order Qty :"
        '
        'ugcpPurchaseOrderItemComment
        '
        Me.ugcpPurchaseOrderItemComment.ColumnKey = "PurchaseOrderItemComment"
        Me.ugcpPurchaseOrderItemComment.Location = New System.Drawing.Point(109, 18)
        Me.ugcpPurchaseOrderItemComment.Name = "ugcpPurchaseOrderItemComment"
        Me.ugcpPurchaseOrderItemComment.Size = New System.Drawing.Size(227, 20)
        Me.ugcpPurchaseOrderItemComment.TabIndex = 3
        Me.ugcpPurchaseOrderItemComment.Text = "Band or column does not exist."
        '
        'lblPurchaseOrderItemComment
        '
        Appearance30.TextHAlignAsString = "Right"
        Appearance30.TextVAlignAsString = "Middle"
        Me.lblPurchaseOrderItemComment.Appearance = Appearance30
        Me.lblPurchaseOrderItemComment.Location = New System.Drawing.Point(3, 17)
        Me.lblPurchaseOrderItemComment.Name = "lblPurchaseOrderItemComment"
        Me.lblPurchaseOrderItemComment.Size = New System.Drawing.Size(100, 20)
        Me.lblPurchaseOrderItemComment.TabIndex = 2
        Me.lblPurchaseOrderItemComment.Tag = "PurchaseOrderItemComment"
        Me.lblPurchaseOrderItemComment.Text = "Comment :"
        '
        'ugcpPurchaseOrderItemID
        '
        Me.ugcpPurchaseOrderItemID.ColumnKey = "PurchaseOrderItemID"
        Me.ugcpPurchaseOrderItemID.Location = New System.Drawing.Point(57, 89)
        Me.ugcpPurchaseOrderItemID.Name = "ugcpPurchaseOrderItemID"
        Me.ugcpPurchaseOrderItemID.Size = New System.Drawing.Size(74, 20)
        Me.ugcpPurchaseOrderItemID.TabIndex = 1
        Me.ugcpPurchaseOrderItemID.Text = "Band or column does not exist."
        Me.ugcpPurchaseOrderItemID.Visible = False
        '
        'btnTemplateOk
        '
        Me.btnTemplateOk.Location = New System.Drawing.Point(137, 89)
        Me.btnTemplateOk.Name = "btnTemplateOk"
        Me.btnTemplateOk.Size = New System.Drawing.Size(92, 35)
        Me.btnTemplateOk.TabIndex = 6
        Me.btnTemplateOk.Text = "&OK"
        '
        'btnTemplateCancel
        '
        Me.btnTemplateCancel.Location = New System.Drawing.Point(244, 89)
        Me.btnTemplateCancel.Name = "btnTemplateCancel"
        Me.btnTemplateCancel.Size = New System.Drawing.Size(92, 35)
        Me.btnTemplateCancel.TabIndex = 7
        Me.btnTemplateCancel.Text = "&Cancel"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(0, 598)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(238, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Add Item - CNTRL+A     Exit - CNTRL+X"
        '
        'dg
        '
        Me.dg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dg.DataMember = "vwPurchaseOrderItem"
        Me.dg.DataSource = Me.DsPurchaseOrderItemBindingSource
        Appearance31.BackColor = System.Drawing.SystemColors.Window
        Appearance31.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.dg.DisplayLayout.Appearance = Appearance31
        Me.dg.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        UltraGridColumn1.Header.VisiblePosition = 0
        UltraGridColumn1.Width = 82
        UltraGridColumn2.Header.VisiblePosition = 1
        UltraGridColumn2.Width = 57
        UltraGridColumn3.Header.VisiblePosition = 2
        UltraGridColumn3.Width = 47
        UltraGridColumn4.Header.VisiblePosition = 3
        UltraGridColumn4.Width = 58
        UltraGridColumn5.Header.VisiblePosition = 4
        UltraGridColumn5.Width = 58
        UltraGridColumn6.Header.VisiblePosition = 5
        UltraGridColumn6.Width = 72
        UltraGridColumn7.Header.VisiblePosition = 6
        UltraGridColumn7.Width = 63
        UltraGridColumn8.Header.VisiblePosition = 7
        UltraGridColumn8.Width = 61
        UltraGridColumn9.Header.VisiblePosition = 8
        UltraGridColumn9.Width = 101
        UltraGridColumn10.Header.VisiblePosition = 9
        UltraGridColumn10.Width = 83
        UltraGridColumn11.Header.VisiblePosition = 10
        UltraGridColumn11.Width = 111
        UltraGridColumn12.Header.VisiblePosition = 11
        UltraGridColumn12.Width = 100
        UltraGridColumn13.Header.VisiblePosition = 12
        UltraGridColumn13.Width = 76
        UltraGridColumn14.Header.VisiblePosition = 13
        UltraGridColumn14.Width = 68
        UltraGridBand1.Columns.AddRange(New Object() {UltraGridColumn1, UltraGridColumn2, UltraGridColumn3, UltraGridColumn4, UltraGridColumn5, UltraGridColumn6, UltraGridColumn7, UltraGridColumn8, UltraGridColumn9, UltraGridColumn10, UltraGridColumn11, UltraGridColumn12, UltraGridColumn13, UltraGridColumn14})
        Me.dg.DisplayLayout.BandsSerializer.Add(UltraGridBand1)
        Me.dg.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.dg.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance32.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance32.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance32.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance32.BorderColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.GroupByBox.Appearance = Appearance32
        Appearance33.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dg.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance33
        Me.dg.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance34.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance34.BackColor2 = System.Drawing.SystemColors.Control
        Appearance34.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance34.ForeColor = System.Drawing.SystemColors.GrayText
        Me.dg.DisplayLayout.GroupByBox.PromptAppearance = Appearance34
        Me.dg.DisplayLayout.MaxColScrollRegions = 1
        Me.dg.DisplayLayout.MaxRowScrollRegions = 1
        Appearance35.BackColor = System.Drawing.SystemColors.Window
        Appearance35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.dg.DisplayLayout.Override.ActiveCellAppearance = Appearance35
        Appearance36.BackColor = System.Drawing.SystemColors.Highlight
        Appearance36.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.dg.DisplayLayout.Override.ActiveRowAppearance = Appearance36
        Me.dg.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        Me.dg.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[True]
        Me.dg.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[True]
        Me.dg.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.dg.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance37.BackColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.Override.CardAreaAppearance = Appearance37
        Appearance38.BorderColor = System.Drawing.Color.Silver
        Appearance38.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.dg.DisplayLayout.Override.CellAppearance = Appearance38
        Me.dg.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.dg.DisplayLayout.Override.CellPadding = 0
        Appearance39.BackColor = System.Drawing.SystemColors.Control
        Appearance39.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance39.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance39.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance39.BorderColor = System.Drawing.SystemColors.Window
        Me.dg.DisplayLayout.Override.GroupByRowAppearance = Appearance39
        Appearance40.ForeColor = System.Drawing.Color.Red
        Appearance40.TextHAlignAsString = "Left"
        Me.dg.DisplayLayout.Override.HeaderAppearance = Appearance40
        Me.dg.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.dg.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance41.BackColor = System.Drawing.SystemColors.Window
        Appearance41.BorderColor = System.Drawing.Color.Silver
        Me.dg.DisplayLayout.Override.RowAppearance = Appearance41
        Me.dg.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ColumnChooserButton
        Me.dg.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Appearance42.BackColor = System.Drawing.SystemColors.ControlLight
        Me.dg.DisplayLayout.Override.TemplateAddRowAppearance = Appearance42
        Me.dg.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.dg.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.dg.Location = New System.Drawing.Point(0, 0)
        Me.dg.Name = "dg"
        Me.dg.Size = New System.Drawing.Size(1058, 595)
        Me.dg.TabIndex = 2
        Me.dg.Text = "UltraGrid1"
        '
        'DsPurchaseOrderItemBindingSource
        '
        Me.DsPurchaseOrderItemBindingSource.DataSource = Me.DsPurchaseOrderItem
        Me.DsPurchaseOrderItemBindingSource.Position = 0
        '
        'DsPurchaseOrderItem
        '
        Me.DsPurchaseOrderItem.DataSetName = "dsPurchaseOrderItem"
        Me.DsPurchaseOrderItem.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.UltraTabControl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UltraExplorerBar1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1262, 644)
        Me.SplitContainer1.SplitterDistance = 1066
        Me.SplitContainer1.TabIndex = 0
        '
        'UltraTabControl1
        '
        Me.UltraTabControl1.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl1)
        Me.UltraTabControl1.Controls.Add(Me.UltraTabPageControl2)
        Me.UltraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.UltraTabControl1.Name = "UltraTabControl1"
        Me.UltraTabControl1.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.UltraTabControl1.Size = New System.Drawing.Size(1062, 640)
        Me.UltraTabControl1.TabIndex = 0
        UltraTab1.TabPage = Me.UltraTabPageControl1
        UltraTab1.Text = "Information"
        Appearance43.BackColor = System.Drawing.SystemColors.Control
        UltraTab2.Appearance = Appearance43
        UltraTab2.TabPage = Me.UltraTabPageControl2
        UltraTab2.Text = "Items"
        Me.UltraTabControl1.Tabs.AddRange(New Infragistics.Win.UltraWinTabControl.UltraTab() {UltraTab1, UltraTab2})
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(1058, 614)
        '
        'UltraExplorerBar1
        '
        Me.UltraExplorerBar1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        UltraExplorerBarItem1.Key = "Save"
        Appearance44.Image = Global.My.Resources.Resources.SelectSave
        UltraExplorerBarItem1.Settings.AppearancesLarge.Appearance = Appearance44
        UltraExplorerBarItem1.Text = "Save"
        UltraExplorerBarItem2.Key = "Preview"
        Appearance45.Image = Global.My.Resources.Resources.SelectSearch
        CType(UltraExplorerBarItem2.Settings, Infragistics.Win.UltraWinExplorerBar.ItemSettings).AppearancesLarge.Appearance = Appearance45
        UltraExplorerBarItem2.Text = "Preview"
        UltraExplorerBarItem3.Key = "Email"
        Appearance46.Image = Global.My.Resources.Resources.SelectEmail
        CType(UltraExplorerBarItem3.Settings, Infragistics.Win.UltraWinExplorerBar.ItemSettings).AppearancesLarge.Appearance = Appearance46
        UltraExplorerBarItem3.Text = "Email"
        UltraExplorerBarItem4.Key = "MYOB"
        Appearance47.Image = Global.My.Resources.Resources.SelectMYOB
        CType(UltraExplorerBarItem4.Settings, Infragistics.Win.UltraWinExplorerBar.ItemSettings).AppearancesLarge.Appearance = Appearance47
        UltraExplorerBarItem4.Text = "MYOB"
        UltraExplorerBarItem5.Key = "Exit"
        Appearance48.Image = Global.My.Resources.Resources.SelectLogout
        CType(UltraExplorerBarItem5.Settings, Infragistics.Win.UltraWinExplorerBar.ItemSettings).AppearancesLarge.Appearance = Appearance48
        UltraExplorerBarItem5.Text = "Exit"
        UltraExplorerBarGroup1.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem1, UltraExplorerBarItem2, UltraExplorerBarItem3, UltraExplorerBarItem4, UltraExplorerBarItem5})
        UltraExplorerBarGroup1.Key = "Purchase Order"
        UltraExplorerBarGroup1.Text = "Purchase Order"
        UltraExplorerBarGroup2.Enabled = False
        UltraExplorerBarItem6.Key = "Add"
        Appearance49.Image = Global.My.Resources.Resources.SelectAdd
        CType(UltraExplorerBarItem6.Settings, Infragistics.Win.UltraWinExplorerBar.ItemSettings).AppearancesLarge.Appearance = Appearance49
        UltraExplorerBarItem6.Text = "Add"
        UltraExplorerBarItem7.Key = "Delete"
        Appearance50.Image = Global.My.Resources.Resources.SelectDelete
        CType(UltraExplorerBarItem7.Settings, Infragistics.Win.UltraWinExplorerBar.ItemSettings).AppearancesLarge.Appearance = Appearance50
        UltraExplorerBarItem7.Text = "Delete"
        UltraExplorerBarItem8.Key = "Exit"
        Appearance51.Image = Global.My.Resources.Resources.SelectLogout
        CType(UltraExplorerBarItem8.Settings, Infragistics.Win.UltraWinExplorerBar.ItemSettings).AppearancesLarge.Appearance = Appearance51
        UltraExplorerBarItem8.Text = "Exit"
        UltraExplorerBarGroup2.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem6, UltraExplorerBarItem7, UltraExplorerBarItem8})
        UltraExplorerBarGroup2.Key = "Items"
        UltraExplorerBarGroup2.Text = "Items"
        Me.UltraExplorerBar1.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2})
        Me.UltraExplorerBar1.ImageSizeLarge = New System.Drawing.Size(52, 52)
        Me.UltraExplorerBar1.Location = New System.Drawing.Point(3, 3)
        Me.UltraExplorerBar1.Name = "UltraExplorerBar1"
        Me.UltraExplorerBar1.Size = New System.Drawing.Size(187, 634)
        Me.UltraExplorerBar1.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.Listbar
        Me.UltraExplorerBar1.TabIndex = 0
        '
        'frmPurchaseOrderAddEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1262, 644)
        Me.ControlBox = False
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchaseOrderAddEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add / Edit Purchase Order"
        Me.UltraTabPageControl1.ResumeLayout(False)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.cboSupContact, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPODate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbPODateRequired, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtEmail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtConfirmingto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipvia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtRequisitioner, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtShipto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkIsClosed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNote, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPONo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabPageControl2.ResumeLayout(False)
        Me.UltraTabPageControl2.PerformLayout()
        CType(Me.dgItemEdit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dgItemEdit.ResumeLayout(False)
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPurchaseOrderItemBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsPurchaseOrderItem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.UltraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraTabControl1.ResumeLayout(False)
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents UltraExplorerBar1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents txtPONo As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtNote As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents chkIsClosed As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtShipto As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtConfirmingto As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtShipvia As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtRequisitioner As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnSupplier As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtStatus As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblMsg As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtEmail As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbPODateRequired As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents btnSupContact As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel12 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbPODate As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cboSupContact As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cboSupplier As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DsPurchaseOrderItemBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DsPurchaseOrderItem As Global.dsPurchaseOrderItem
    Private WithEvents dg As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents dgItemEdit As Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate
    Friend WithEvents ugcpPurchaseOrderItemQty As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblPurchaseOrderItemQty As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpPurchaseOrderItemComment As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblPurchaseOrderItemComment As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpPurchaseOrderItemID As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents btnTemplateOk As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnTemplateCancel As Infragistics.Win.Misc.UltraButton
End Class
