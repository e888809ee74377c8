Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinGrid

Partial Class frmJobAddEdit
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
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
        Me.dgRecertificationEdit = New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate()
        Me.ugcpRecertificationLatitude = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblRecertificationLatitude = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpRecertificationLongitutde = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblRecertificationLongitutde = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpRecertificationSignage = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblRecertificationSignage = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpRecertificationLayoutQuality = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblRecertificationLayoutQuality = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpRecertificationCondition = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblRecertificationCondition = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpRecertificationConnectionToStructure = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblRecertificationConnectionToStructure = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpSerialNumber = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblSerialNumber = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpItemDescription = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblItemDescription = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpItemNo = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblItemNo = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpContactLastName = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblContactLastName = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpContactFirstName = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblContactFirstName = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpRecertificationDate = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblRecertificationDate = New Infragistics.Win.Misc.UltraLabel()
        Me.btnTemplateOk2 = New Infragistics.Win.Misc.UltraButton()
        Me.UltraTabPageControl1 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.pnlOuter = New Infragistics.Win.Misc.UltraPanel()
        Me.sbVertical = New Infragistics.Win.UltraWinScrollBar.UltraScrollBar()
        Me.pnlInner = New Infragistics.Win.Misc.UltraPanel()
        Me.UltraLabel19 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblJobTotalTime = New Infragistics.Win.Misc.UltraLabel()
        Me.txtQuotePrice = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblQuotePrice = New Infragistics.Win.Misc.UltraLabel()
        Me.txtJobNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtOrderNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel()
        Me.lblOrderNumber = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel4 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkSignOff = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkInactive = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.chkPending = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cmbStartDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.chkProgress = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.cmbFinishDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.txtPhone2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel6 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtPhone3 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtPercentComplete = New Infragistics.Win.UltraWinEditors.UltraNumericEditor()
        Me.txtPhone1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel7 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel14 = New Infragistics.Win.Misc.UltraLabel()
        Me.chkIsComplete = New Infragistics.Win.UltraWinEditors.UltraCheckEditor()
        Me.UltraLabel12 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel9 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtJobDescription = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmbContact3 = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbManager = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbContact2 = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.txtContact1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.cmbContact1 = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.UltraLabel10 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtContact3 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel11 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel13 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtContact2 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtSite = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtLocation = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtAdditionalNote = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.txtCustomer = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel8 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnCustomer = New Infragistics.Win.Misc.UltraButton()
        Me.btnAutoNumber = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel5 = New Infragistics.Win.Misc.UltraLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblMsg = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraTabPageControl3 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTotalHours = New Infragistics.Win.Misc.UltraLabel()
        Me.dgEditTask = New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.dgTaskItems = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnAddItem = New Infragistics.Win.Misc.UltraButton()
        Me.btnRemoveItem = New Infragistics.Win.Misc.UltraButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgAttachments = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.btnAddFile = New Infragistics.Win.Misc.UltraButton()
        Me.btnRemoveFile = New Infragistics.Win.Misc.UltraButton()
        Me.btnNote = New Infragistics.Win.Misc.UltraButton()
        Me.btnDelete = New Infragistics.Win.Misc.UltraButton()
        Me.btnTemplateCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnTemplateOk = New Infragistics.Win.Misc.UltraButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ugcpTaskFixCost = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.UltraLabel16 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel22 = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpTaskIsFabrication = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpTaskDurationMins = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpTaskDurationHours = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.UltraLabel21 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel20 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel18 = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpTaskIsInvoiced = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.UltraLabel15 = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpTaskComment = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpTaskPercentageComplete1 = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblTaskPercentageComplete1 = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpTaskAssignToID = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblTaskAssignToID = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpTaskNumber = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpiTaskID = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpTaskCompleteDate = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblTaskNumber = New Infragistics.Win.Misc.UltraLabel()
        Me.lblTaskCompleteDate = New Infragistics.Win.Misc.UltraLabel()
        Me.lblTaskDate = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpTaskStartDate = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpTaskDate = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblTaskStartDate = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpTaskStatusID = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblTaskDescription = New Infragistics.Win.Misc.UltraLabel()
        Me.lblTaskStatusID = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpTaskDescription = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpTaskDuration = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblTaskPriorityID = New Infragistics.Win.Misc.UltraLabel()
        Me.lblTaskDuration = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpTaskPriorityID = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpTaskOrder = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblTaskOrder = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbEmployee = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbPriority = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.cmbStatus = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.dgTasks = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.DsTasksBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsTasks = New dsTasks()
        Me.UltraTabPageControl2 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.UltraGroupBox2 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.dg = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.gridNav = New ucGridNavigation()
        Me.UltraTabPageControl4 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.dgEditKPI = New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblJobKPIOrder = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpJobKPIOrder = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpJobKPIIsActive = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.btnTemplateOk1 = New Infragistics.Win.Misc.UltraButton()
        Me.ugcpJobKPIID = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.btnTemplateCancel1 = New Infragistics.Win.Misc.UltraButton()
        Me.lblJobKPIIsActive = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpJobKPILastCheckDate = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpJobKPIDate = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblJobKPILastCheckDate = New Infragistics.Win.Misc.UltraLabel()
        Me.lblJobKPIDescription = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpJobKPIStartDate = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpJobKPIDescription = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblJobKPIStartDate = New Infragistics.Win.Misc.UltraLabel()
        Me.lblContactID = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpJobKPICompletePercentage = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpContactID = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblJobKPICompletePercentage = New Infragistics.Win.Misc.UltraLabel()
        Me.ugcpJobKPIDurationPercentage = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.ugcpJobID1 = New Infragistics.Win.UltraWinGrid.UltraGridCellProxy()
        Me.lblJobKPIDurationPercentage = New Infragistics.Win.Misc.UltraLabel()
        Me.cmbContact = New Infragistics.Win.UltraWinGrid.UltraCombo()
        Me.dgKPI = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.ClsDsiJobKPI1 = New clsDsiJobKPI()
        Me.UltraTabPageControl6 = New Infragistics.Win.UltraWinTabControl.UltraTabPageControl()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.btnSearch = New Infragistics.Win.Misc.UltraButton()
        Me.UltraLabel25 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel24 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtRecertificationSerialNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.dtRecertificationEnd = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.UltraLabel23 = New Infragistics.Win.Misc.UltraLabel()
        Me.dtRecertificationStart = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.dgRecertification = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.DsRecertificationBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsRecertification = New dsRecertification()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Recertification = New Infragistics.Win.UltraWinTabControl.UltraTabControl()
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage()
        Me.UltraExplorerBar1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        Me.ClsDsiTask = New clsDsiTask()
        CType(Me.dgRecertificationEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dgRecertificationEdit.SuspendLayout()
        Me.UltraTabPageControl1.SuspendLayout()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.pnlOuter.ClientArea.SuspendLayout()
        Me.pnlOuter.SuspendLayout()
        CType(Me.sbVertical, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInner.ClientArea.SuspendLayout()
        Me.pnlInner.SuspendLayout()
        CType(Me.txtQuotePrice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJobNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtOrderNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSignOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkInactive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPending, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStartDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbFinishDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPhone2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPhone3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPercentComplete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPhone1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkIsComplete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtJobDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbContact3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbContact2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContact1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbContact1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContact3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtContact2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAdditionalNote, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCustomer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl3.SuspendLayout()
        CType(Me.dgEditTask, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dgEditTask.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.dgTaskItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgAttachments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.cmbEmployee, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbPriority, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsTasksBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsTasks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl2.SuspendLayout()
        CType(Me.UltraGroupBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox2.SuspendLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl4.SuspendLayout()
        CType(Me.dgEditKPI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dgEditKPI.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.cmbContact, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgKPI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsDsiJobKPI1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraTabPageControl6.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.txtRecertificationSerialNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtRecertificationEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtRecertificationStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgRecertification, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsRecertificationBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsRecertification, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.Recertification, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Recertification.SuspendLayout()
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClsDsiTask, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgRecertificationEdit
        '
        Me.dgRecertificationEdit.AutoScroll = True
        Me.dgRecertificationEdit.BandHierarchyLevel = 0
        Me.dgRecertificationEdit.BandKey = "vwRecertification"
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("RecertificationDate", GetType(Date), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ContactFirstName", GetType(String), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ContactLastName", GetType(String), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ItemNo", GetType(String), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("ItemDescription", GetType(String), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("SerialNumber", GetType(String), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("RecertificationConnectionToStructure", GetType(String), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("RecertificationCondition", GetType(String), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("RecertificationLayoutQuality", GetType(String), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("RecertificationSignage", GetType(String), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("RecertificationLongitutde", GetType(Decimal), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("RecertificationLatitude", GetType(Decimal), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("RecertificationID", GetType(System.Guid), "vwRecertification", 0))
        Me.dgRecertificationEdit.ColumnData.Add(New Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate.ColumnDescriptorData("JobID", GetType(Decimal), "vwRecertification", 0))
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpRecertificationLatitude)
        Me.dgRecertificationEdit.Controls.Add(Me.lblRecertificationLatitude)
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpRecertificationLongitutde)
        Me.dgRecertificationEdit.Controls.Add(Me.lblRecertificationLongitutde)
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpRecertificationSignage)
        Me.dgRecertificationEdit.Controls.Add(Me.lblRecertificationSignage)
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpRecertificationLayoutQuality)
        Me.dgRecertificationEdit.Controls.Add(Me.lblRecertificationLayoutQuality)
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpRecertificationCondition)
        Me.dgRecertificationEdit.Controls.Add(Me.lblRecertificationCondition)
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpRecertificationConnectionToStructure)
        Me.dgRecertificationEdit.Controls.Add(Me.lblRecertificationConnectionToStructure)
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpSerialNumber)
        Me.dgRecertificationEdit.Controls.Add(Me.lblSerialNumber)
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpItemDescription)
        Me.dgRecertificationEdit.Controls.Add(Me.lblItemDescription)
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpItemNo)
        Me.dgRecertificationEdit.Controls.Add(Me.lblItemNo)
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpContactLastName)
        Me.dgRecertificationEdit.Controls.Add(Me.lblContactLastName)
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpContactFirstName)
        Me.dgRecertificationEdit.Controls.Add(Me.lblContactFirstName)
        Me.dgRecertificationEdit.Controls.Add(Me.ugcpRecertificationDate)
        Me.dgRecertificationEdit.Controls.Add(Me.lblRecertificationDate)
        Me.dgRecertificationEdit.Controls.Add(Me.btnTemplateOk2)
        Me.dgRecertificationEdit.DialogSettings.AcceptButton = Me.btnTemplateOk2
        Me.dgRecertificationEdit.Location = New System.Drawing.Point(216, 85)
        Me.dgRecertificationEdit.Name = "dgRecertificationEdit"
        Me.dgRecertificationEdit.Size = New System.Drawing.Size(533, 347)
        Me.dgRecertificationEdit.TabIndex = 5
        Me.dgRecertificationEdit.Visible = False
        '
        'ugcpRecertificationLatitude
        '
        Me.ugcpRecertificationLatitude.ColumnKey = "RecertificationLatitude"
        Me.ugcpRecertificationLatitude.Location = New System.Drawing.Point(384, 261)
        Me.ugcpRecertificationLatitude.Name = "ugcpRecertificationLatitude"
        Me.ugcpRecertificationLatitude.Size = New System.Drawing.Size(120, 20)
        Me.ugcpRecertificationLatitude.TabIndex = 23
        Me.ugcpRecertificationLatitude.Text = "RecertificationLatitude"
        '
        'lblRecertificationLatitude
        '
        Appearance1.TextHAlignAsString = "Right"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblRecertificationLatitude.Appearance = Appearance1
        Me.lblRecertificationLatitude.Location = New System.Drawing.Point(301, 261)
        Me.lblRecertificationLatitude.Name = "lblRecertificationLatitude"
        Me.lblRecertificationLatitude.Size = New System.Drawing.Size(78, 20)
        Me.lblRecertificationLatitude.TabIndex = 22
        Me.lblRecertificationLatitude.Tag = "RecertificationLatitude"
        Me.lblRecertificationLatitude.Text = "Latitude:"
        '
        'ugcpRecertificationLongitutde
        '
        Me.ugcpRecertificationLongitutde.ColumnKey = "RecertificationLongitutde"
        Me.ugcpRecertificationLongitutde.Location = New System.Drawing.Point(157, 261)
        Me.ugcpRecertificationLongitutde.Name = "ugcpRecertificationLongitutde"
        Me.ugcpRecertificationLongitutde.Size = New System.Drawing.Size(120, 20)
        Me.ugcpRecertificationLongitutde.TabIndex = 21
        Me.ugcpRecertificationLongitutde.Text = "RecertificationLongitutde"
        '
        'lblRecertificationLongitutde
        '
        Appearance2.TextHAlignAsString = "Right"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblRecertificationLongitutde.Appearance = Appearance2
        Me.lblRecertificationLongitutde.Location = New System.Drawing.Point(20, 261)
        Me.lblRecertificationLongitutde.Name = "lblRecertificationLongitutde"
        Me.lblRecertificationLongitutde.Size = New System.Drawing.Size(132, 20)
        Me.lblRecertificationLongitutde.TabIndex = 20
        Me.lblRecertificationLongitutde.Tag = "RecertificationLongitutde"
        Me.lblRecertificationLongitutde.Text = "Longitutde:"
        '
        'ugcpRecertificationSignage
        '
        Me.ugcpRecertificationSignage.ColumnKey = "RecertificationSignage"
        Me.ugcpRecertificationSignage.Location = New System.Drawing.Point(157, 235)
        Me.ugcpRecertificationSignage.Name = "ugcpRecertificationSignage"
        Me.ugcpRecertificationSignage.Size = New System.Drawing.Size(347, 20)
        Me.ugcpRecertificationSignage.TabIndex = 19
        Me.ugcpRecertificationSignage.Text = "RecertificationSignage"
        '
        'lblRecertificationSignage
        '
        Appearance3.TextHAlignAsString = "Right"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblRecertificationSignage.Appearance = Appearance3
        Me.lblRecertificationSignage.Location = New System.Drawing.Point(20, 235)
        Me.lblRecertificationSignage.Name = "lblRecertificationSignage"
        Me.lblRecertificationSignage.Size = New System.Drawing.Size(132, 20)
        Me.lblRecertificationSignage.TabIndex = 18
        Me.lblRecertificationSignage.Tag = "RecertificationSignage"
        Me.lblRecertificationSignage.Text = "Signage:"
        '
        'ugcpRecertificationLayoutQuality
        '
        Me.ugcpRecertificationLayoutQuality.ColumnKey = "RecertificationLayoutQuality"
        Me.ugcpRecertificationLayoutQuality.Location = New System.Drawing.Point(157, 209)
        Me.ugcpRecertificationLayoutQuality.Name = "ugcpRecertificationLayoutQuality"
        Me.ugcpRecertificationLayoutQuality.Size = New System.Drawing.Size(347, 20)
        Me.ugcpRecertificationLayoutQuality.TabIndex = 17
        Me.ugcpRecertificationLayoutQuality.Text = "RecertificationLayoutQuality"
        '
        'lblRecertificationLayoutQuality
        '
        Appearance4.TextHAlignAsString = "Right"
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblRecertificationLayoutQuality.Appearance = Appearance4
        Me.lblRecertificationLayoutQuality.Location = New System.Drawing.Point(20, 209)
        Me.lblRecertificationLayoutQuality.Name = "lblRecertificationLayoutQuality"
        Me.lblRecertificationLayoutQuality.Size = New System.Drawing.Size(132, 20)
        Me.lblRecertificationLayoutQuality.TabIndex = 16
        Me.lblRecertificationLayoutQuality.Tag = "RecertificationLayoutQuality"
        Me.lblRecertificationLayoutQuality.Text = "Layout/Quality:"
        '
        'ugcpRecertificationCondition
        '
        Me.ugcpRecertificationCondition.ColumnKey = "RecertificationCondition"
        Me.ugcpRecertificationCondition.Location = New System.Drawing.Point(157, 183)
        Me.ugcpRecertificationCondition.Name = "ugcpRecertificationCondition"
        Me.ugcpRecertificationCondition.Size = New System.Drawing.Size(347, 20)
        Me.ugcpRecertificationCondition.TabIndex = 15
        Me.ugcpRecertificationCondition.Text = "RecertificationCondition"
        '
        'lblRecertificationCondition
        '
        Appearance5.TextHAlignAsString = "Right"
        Appearance5.TextVAlignAsString = "Middle"
        Me.lblRecertificationCondition.Appearance = Appearance5
        Me.lblRecertificationCondition.Location = New System.Drawing.Point(20, 183)
        Me.lblRecertificationCondition.Name = "lblRecertificationCondition"
        Me.lblRecertificationCondition.Size = New System.Drawing.Size(132, 20)
        Me.lblRecertificationCondition.TabIndex = 14
        Me.lblRecertificationCondition.Tag = "RecertificationCondition"
        Me.lblRecertificationCondition.Text = "Condition:"
        '
        'ugcpRecertificationConnectionToStructure
        '
        Me.ugcpRecertificationConnectionToStructure.ColumnKey = "RecertificationConnectionToStructure"
        Me.ugcpRecertificationConnectionToStructure.Location = New System.Drawing.Point(157, 157)
        Me.ugcpRecertificationConnectionToStructure.Name = "ugcpRecertificationConnectionToStructure"
        Me.ugcpRecertificationConnectionToStructure.Size = New System.Drawing.Size(347, 20)
        Me.ugcpRecertificationConnectionToStructure.TabIndex = 13
        Me.ugcpRecertificationConnectionToStructure.Text = "RecertificationConnectionToStructure"
        '
        'lblRecertificationConnectionToStructure
        '
        Appearance6.TextHAlignAsString = "Right"
        Appearance6.TextVAlignAsString = "Middle"
        Me.lblRecertificationConnectionToStructure.Appearance = Appearance6
        Me.lblRecertificationConnectionToStructure.Location = New System.Drawing.Point(20, 157)
        Me.lblRecertificationConnectionToStructure.Name = "lblRecertificationConnectionToStructure"
        Me.lblRecertificationConnectionToStructure.Size = New System.Drawing.Size(132, 20)
        Me.lblRecertificationConnectionToStructure.TabIndex = 12
        Me.lblRecertificationConnectionToStructure.Tag = "RecertificationConnectionToStructure"
        Me.lblRecertificationConnectionToStructure.Text = "Connection To Structure:"
        '
        'ugcpSerialNumber
        '
        Me.ugcpSerialNumber.ColumnKey = "SerialNumber"
        Me.ugcpSerialNumber.Location = New System.Drawing.Point(157, 131)
        Me.ugcpSerialNumber.Name = "ugcpSerialNumber"
        Me.ugcpSerialNumber.Size = New System.Drawing.Size(120, 20)
        Me.ugcpSerialNumber.TabIndex = 11
        Me.ugcpSerialNumber.Text = "SerialNumber"
        '
        'lblSerialNumber
        '
        Appearance7.TextHAlignAsString = "Right"
        Appearance7.TextVAlignAsString = "Middle"
        Me.lblSerialNumber.Appearance = Appearance7
        Me.lblSerialNumber.Location = New System.Drawing.Point(20, 131)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(132, 20)
        Me.lblSerialNumber.TabIndex = 10
        Me.lblSerialNumber.Tag = "SerialNumber"
        Me.lblSerialNumber.Text = "Serial Number:"
        '
        'ugcpItemDescription
        '
        Me.ugcpItemDescription.ColumnKey = "ItemDescription"
        Me.ugcpItemDescription.Location = New System.Drawing.Point(157, 105)
        Me.ugcpItemDescription.Name = "ugcpItemDescription"
        Me.ugcpItemDescription.Size = New System.Drawing.Size(347, 20)
        Me.ugcpItemDescription.TabIndex = 9
        Me.ugcpItemDescription.Text = "ItemDescription"
        '
        'lblItemDescription
        '
        Appearance8.TextHAlignAsString = "Right"
        Appearance8.TextVAlignAsString = "Middle"
        Me.lblItemDescription.Appearance = Appearance8
        Me.lblItemDescription.Location = New System.Drawing.Point(20, 105)
        Me.lblItemDescription.Name = "lblItemDescription"
        Me.lblItemDescription.Size = New System.Drawing.Size(132, 20)
        Me.lblItemDescription.TabIndex = 8
        Me.lblItemDescription.Tag = "ItemDescription"
        Me.lblItemDescription.Text = "Description:"
        '
        'ugcpItemNo
        '
        Me.ugcpItemNo.ColumnKey = "ItemNo"
        Me.ugcpItemNo.Location = New System.Drawing.Point(157, 79)
        Me.ugcpItemNo.Name = "ugcpItemNo"
        Me.ugcpItemNo.Size = New System.Drawing.Size(120, 20)
        Me.ugcpItemNo.TabIndex = 7
        Me.ugcpItemNo.Text = "ItemNo"
        '
        'lblItemNo
        '
        Appearance9.TextHAlignAsString = "Right"
        Appearance9.TextVAlignAsString = "Middle"
        Me.lblItemNo.Appearance = Appearance9
        Me.lblItemNo.Location = New System.Drawing.Point(20, 79)
        Me.lblItemNo.Name = "lblItemNo"
        Me.lblItemNo.Size = New System.Drawing.Size(132, 20)
        Me.lblItemNo.TabIndex = 6
        Me.lblItemNo.Tag = "ItemNo"
        Me.lblItemNo.Text = "Item No:"
        '
        'ugcpContactLastName
        '
        Me.ugcpContactLastName.ColumnKey = "ContactLastName"
        Me.ugcpContactLastName.Location = New System.Drawing.Point(384, 53)
        Me.ugcpContactLastName.Name = "ugcpContactLastName"
        Me.ugcpContactLastName.Size = New System.Drawing.Size(120, 20)
        Me.ugcpContactLastName.TabIndex = 5
        Me.ugcpContactLastName.Text = "ContactLastName"
        '
        'lblContactLastName
        '
        Appearance10.TextHAlignAsString = "Right"
        Appearance10.TextVAlignAsString = "Middle"
        Me.lblContactLastName.Appearance = Appearance10
        Me.lblContactLastName.Location = New System.Drawing.Point(283, 53)
        Me.lblContactLastName.Name = "lblContactLastName"
        Me.lblContactLastName.Size = New System.Drawing.Size(96, 20)
        Me.lblContactLastName.TabIndex = 4
        Me.lblContactLastName.Tag = "ContactLastName"
        Me.lblContactLastName.Text = "Last Name:"
        '
        'ugcpContactFirstName
        '
        Me.ugcpContactFirstName.ColumnKey = "ContactFirstName"
        Me.ugcpContactFirstName.Location = New System.Drawing.Point(157, 53)
        Me.ugcpContactFirstName.Name = "ugcpContactFirstName"
        Me.ugcpContactFirstName.Size = New System.Drawing.Size(120, 20)
        Me.ugcpContactFirstName.TabIndex = 3
        Me.ugcpContactFirstName.Text = "ContactFirstName"
        '
        'lblContactFirstName
        '
        Appearance11.TextHAlignAsString = "Right"
        Appearance11.TextVAlignAsString = "Middle"
        Me.lblContactFirstName.Appearance = Appearance11
        Me.lblContactFirstName.Location = New System.Drawing.Point(20, 53)
        Me.lblContactFirstName.Name = "lblContactFirstName"
        Me.lblContactFirstName.Size = New System.Drawing.Size(132, 20)
        Me.lblContactFirstName.TabIndex = 2
        Me.lblContactFirstName.Tag = "ContactFirstName"
        Me.lblContactFirstName.Text = "First Name:"
        '
        'ugcpRecertificationDate
        '
        Me.ugcpRecertificationDate.ColumnKey = "RecertificationDate"
        Me.ugcpRecertificationDate.Location = New System.Drawing.Point(157, 27)
        Me.ugcpRecertificationDate.Name = "ugcpRecertificationDate"
        Me.ugcpRecertificationDate.Size = New System.Drawing.Size(120, 20)
        Me.ugcpRecertificationDate.TabIndex = 1
        Me.ugcpRecertificationDate.Text = "RecertificationDate"
        '
        'lblRecertificationDate
        '
        Appearance12.TextHAlignAsString = "Right"
        Appearance12.TextVAlignAsString = "Middle"
        Me.lblRecertificationDate.Appearance = Appearance12
        Me.lblRecertificationDate.Location = New System.Drawing.Point(20, 27)
        Me.lblRecertificationDate.Name = "lblRecertificationDate"
        Me.lblRecertificationDate.Size = New System.Drawing.Size(132, 20)
        Me.lblRecertificationDate.TabIndex = 0
        Me.lblRecertificationDate.Tag = "RecertificationDate"
        Me.lblRecertificationDate.Text = "Date:"
        '
        'btnTemplateOk2
        '
        Me.btnTemplateOk2.Location = New System.Drawing.Point(384, 301)
        Me.btnTemplateOk2.Name = "btnTemplateOk2"
        Me.btnTemplateOk2.Size = New System.Drawing.Size(120, 30)
        Me.btnTemplateOk2.TabIndex = 24
        Me.btnTemplateOk2.Text = "&OK"
        '
        'UltraTabPageControl1
        '
        Me.UltraTabPageControl1.Controls.Add(Me.UltraGroupBox1)
        Me.UltraTabPageControl1.Location = New System.Drawing.Point(-10000, -10000)
        Me.UltraTabPageControl1.Name = "UltraTabPageControl1"
        Me.UltraTabPageControl1.Size = New System.Drawing.Size(953, 679)
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.pnlOuter)
        Me.UltraGroupBox1.Controls.Add(Me.Label2)
        Me.UltraGroupBox1.Controls.Add(Me.lblMsg)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(953, 679)
        Me.UltraGroupBox1.TabIndex = 0
        '
        'pnlOuter.ClientArea
        '
        Me.pnlOuter.ClientArea.Controls.Add(Me.sbVertical)
        Me.pnlOuter.ClientArea.Controls.Add(Me.pnlInner)
        Me.pnlOuter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOuter.Location = New System.Drawing.Point(3, 3)
        Me.pnlOuter.Name = "pnlOuter"
        Me.pnlOuter.Size = New System.Drawing.Size(947, 650)
        Me.pnlOuter.TabIndex = 111
        '
        'sbVertical
        '
        Me.sbVertical.Dock = System.Windows.Forms.DockStyle.Right
        Me.sbVertical.Location = New System.Drawing.Point(930, 0)
        Me.sbVertical.Name = "sbVertical"
        Me.sbVertical.NonAutoSize = New System.Drawing.Size(80, 17)
        Me.sbVertical.ScrollBarInfo.Enabled = True
        Me.sbVertical.ScrollBarInfo.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.sbVertical.ScrollBarInfo.ScrollTipsEnabled = False
        Me.sbVertical.ScrollBarInfo.SetFocusOnClick = True
        Me.sbVertical.Size = New System.Drawing.Size(17, 650)
        Me.sbVertical.TabIndex = 112
        '
        'pnlInner.ClientArea
        '
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel19)
        Me.pnlInner.ClientArea.Controls.Add(Me.lblJobTotalTime)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtQuotePrice)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel1)
        Me.pnlInner.ClientArea.Controls.Add(Me.lblQuotePrice)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtJobNumber)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtOrderNumber)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel3)
        Me.pnlInner.ClientArea.Controls.Add(Me.lblOrderNumber)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel4)
        Me.pnlInner.ClientArea.Controls.Add(Me.chkSignOff)
        Me.pnlInner.ClientArea.Controls.Add(Me.chkInactive)
        Me.pnlInner.ClientArea.Controls.Add(Me.chkPending)
        Me.pnlInner.ClientArea.Controls.Add(Me.cmbStartDate)
        Me.pnlInner.ClientArea.Controls.Add(Me.chkProgress)
        Me.pnlInner.ClientArea.Controls.Add(Me.cmbFinishDate)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtPhone2)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel6)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtPhone3)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtPercentComplete)
        Me.pnlInner.ClientArea.Controls.Add(Me.txtPhone1)
        Me.pnlInner.ClientArea.Controls.Add(Me.UltraLabel7)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub

End Class
