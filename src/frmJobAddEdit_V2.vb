' Declares the controls and state of a form: contact and phone text editors, three status check
' boxes, an order number and a numeric quote price, inner and outer panels with a vertical scroll
' bar, and a recertification tab. That tab holds two date editors, a search button, a grid, a
' BindingSource and a typed recertification dataset, plus a row edit template built from label and
' cell proxy pairs. Because the class is Partial, these declarations merge with the rest of the
' form's class at compile time. Two Guid fields and an integer hold per-form state that stays at
' its default until assigned.
Imports CyrofenInventoryBusinessFramework
Imports Infragistics.Win.UltraWinGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmJobAddEdit_V2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets the form's handlers attach to these controls through Handles clauses, and
    ''' assigning a different control to one of these fields moves those handlers to the new
    ''' control.
    ''' </summary>
    Friend WithEvents txtAdditionalNote As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtContact2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtContact3 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtPhone2 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtPhone3 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtPhone1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents chkSignOff As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkPending As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents chkProgress As Infragistics.Win.UltraWinEditors.UltraCheckEditor
    Friend WithEvents txtOrderNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
    ''' <summary>
    ''' A numeric editor rather than a text editor, so the quote price is held as a number instead
    ''' of free text.
    ''' </summary>
    Friend WithEvents txtQuotePrice As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents pnlInner As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents pnlOuter As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents sbVertical As Infragistics.Win.UltraWinScrollBar.UltraScrollBar
    Friend WithEvents ugcpTaskIsFabrication As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents UltraLabel22 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraTabPageControl6 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents UltraLabel25 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel24 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtRecertificationSerialNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
    ''' <summary>
    ''' Paired with dtRecertificationStart to form a date range; nothing declared here forces the
    ''' end date to fall after the start date.
    ''' </summary>
    Friend WithEvents dtRecertificationEnd As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents UltraLabel23 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents dtRecertificationStart As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents btnSearch As Infragistics.Win.Misc.UltraButton
    Friend WithEvents dgRecertification As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents DsRecertificationBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents DsRecertification As dsRecertification
    ''' <summary>
    ''' The row edit template edits one grid row at a time in its own panel, using the cell proxies
    ''' and labels declared below.
    ''' </summary>
    Friend WithEvents dgRecertificationEdit As Infragistics.Win.UltraWinGrid.UltraGridRowEditTemplate
    ''' <summary>
    ''' Each cell proxy shows one cell of the row being edited inside the template, and the label
    ''' declared after it captions that field.
    ''' </summary>
    Friend WithEvents ugcpRecertificationLatitude As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblRecertificationLatitude As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpRecertificationLongitutde As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblRecertificationLongitutde As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpRecertificationSignage As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblRecertificationSignage As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpRecertificationLayoutQuality As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblRecertificationLayoutQuality As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpRecertificationCondition As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblRecertificationCondition As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpRecertificationConnectionToStructure As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblRecertificationConnectionToStructure As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpSerialNumber As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblSerialNumber As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpItemDescription As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblItemDescription As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpItemNo As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblItemNo As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpContactLastName As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblContactLastName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpContactFirstName As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblContactFirstName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ugcpRecertificationDate As Infragistics.Win.UltraWinGrid.UltraGridCellProxy
    Friend WithEvents lblRecertificationDate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnTemplateOk2 As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnNote As Infragistics.Win.Misc.UltraButton

    ''' <summary>
    ''' Both Guid fields start as Guid.Empty, so an id that was never assigned can be told apart
    ''' from a real one by comparing against Guid.Empty.
    ''' </summary>
    Private m_guidCopyTaskID As Guid
    Private m_guidTaskID As Guid
    ''' <summary>
    ''' Starts at 0, and nothing in these declarations limits it to the range 0 to 100.
    ''' </summary>
    Private m_intPercentageComplete As Integer

    ''' <summary>
    ''' Dim at class level makes this field Private. Because it is typed as Object, its members can
    ''' only be reached through a cast or late binding, and the field starts as Nothing.
    ''' </summary>
    Dim UltraGridRowEditTemplate1 As Object

End Class
