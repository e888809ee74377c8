' Declares the fields of a Windows Forms form: a split container, an explorer bar, a three-page
' tab control with grids, combos, labels and buttons, and a grid row edit template. The template
' is built from cell proxies, each paired with a caption label. Alongside the controls it keeps a
' few private fields of task and attachment state. All controls are declared WithEvents, so event
' handlers for them can be bound with Handles clauses.
Imports CyrofenInventoryBusinessFramework
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Microsoft.PointOfService
Imports Microsoft.Office.Interop
Imports Infragistics.Win.UltraWinTabControl

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmJobAddEdit
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents fields raise events to handlers only while the field refers to the control.
    ''' Reassigning a field moves the Handles bindings to the new instance.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents UltraExplorerBar1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    ''' <summary>
    ''' This tab control owns the page controls declared below: pages 1, 2 and 3. Its shared
    ''' controls page holds controls that appear across every tab rather than on a single page.
    ''' </summary>
    Friend WithEvents Recertification As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraGroupBox2 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents dg As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents cmbManager As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel7 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel6 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblMsg As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnCustomer As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel13 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents gridNav As ucGridNavigation
    Friend WithEvents UltraLabel5 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnAutoNumber As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents dgTasks As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents cmbPriority As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents cmbStatus As Infragistics.Win.UltraWinGrid.UltraCombo
    ''' <summary>
    ''' This row edit template edits one row at a time through the UltraGridCellProxy fields that
    ''' follow. Each proxy stands in for one cell of that row. Every proxy except ugcpiTaskID has a
    ''' matching lbl field for its caption.
    ''' </summary>
    Friend WithEvents dgEditTask As Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate
    Friend WithEvents ugcpTaskCompleteDate As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblTaskCompleteDate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpTaskStartDate As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblTaskStartDate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpTaskStatusID As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblTaskStatusID As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpTaskDuration As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblTaskDuration As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpTaskOrder As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblTaskOrder As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpTaskPriorityID As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblTaskPriorityID As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpTaskDescription As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblTaskDescription As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpTaskDate As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblTaskDate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpTaskNumber As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblTaskNumber As Infragistics.Win.Misc.UltraLabel
    ''' <summary>
    ''' This proxy is the only one in the template without a paired label.
    ''' </summary>
    Friend WithEvents ugcpiTaskID As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents btnTemplateOk As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnTemplateCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This grid is paired with the add and remove buttons declared after it and with the plain
    ''' Windows Forms group box and labels around it.
    ''' </summary>
    Friend WithEvents dgTaskItems As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents btnRemoveItem As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnAddItem As Infragistics.Win.Misc.UltraButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ClsDsiTask As clsDsiTask

    ''' <summary>
    ''' Both Guid fields hold Guid.Empty until code assigns them. A test against Guid.Empty is how
    ''' an unset value can be told apart.
    ''' </summary>
    Private m_guidCopyTaskID As System.Guid
    Private m_guidTaskID As System.Guid

    ''' <summary>
    ''' An Integer field starts at 0, so it reads as zero before any value is assigned.
    ''' </summary>
    Private m_intPercentageComplete As Integer
    Private m_guidAttachID As System.Guid

    ''' <summary>
    ''' This DataSet reference is Nothing until a DataSet is assigned. Any use before that point
    ''' must check for Nothing first.
    ''' </summary>
    Private m_dsAttahmentBuffer As DataSet

    ''' <summary>
    ''' This field is declared As Object and without WithEvents. No Handles clause can bind to it,
    ''' and its members are reachable only after a cast or through late binding.
    ''' </summary>
    Private UltraGridRowEditTemplate1 As Object

End Class
