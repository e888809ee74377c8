' Declares the main parent window's designer-managed controls and its own timers and background
' workers, and builds and tears down that window. The menu items come in two parallel sets
' (HelpMenu/FileMenu and the ToolStripMenuItem1 variants) beside a split container, an explorer
' bar and a picking warning label. Because every control and worker is declared WithEvents, any
' method of this partial class can bind to its events with a Handles clause. Construction runs
' InitializeComponent, and Dispose releases the component container before handing off to the base
' form.
Imports Microsoft.Office.Interop
Imports System.Net.Mail
Imports CyrofenInventoryBusinessFramework.ImportExclFile
Imports System.Data.SqlClient
Imports System.Management
Imports System.IO.IsolatedStorage

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMainParent
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These Friend WithEvents fields are visible to the whole assembly, so other forms in the
    ''' project can reach these menu items, timers and controls directly.
    ''' </summary>
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents LogoutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivateSoftwareToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarningsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaintenanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckedOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' The explorer bar and the picking warning label come from the Infragistics control libraries,
    ''' so the project must reference those assemblies to compile this class.
    ''' </summary>
    Friend WithEvents UltraExplorerBar1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents AutoPOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerLowStock As System.Windows.Forms.Timer
    Friend WithEvents DBSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogOutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WarningsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaintenanceToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckedOutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LowStockItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarcodeScannerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisableAutoLogonToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatabaseConnectionToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MyobConnectionSettingToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CardFileFromMYOBToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteInactiveInventoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportCustomerPriceListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmailConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnablePickingWarningToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPickingWarning As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ChangeToUserModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewDashBoardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InstallMobileApplicationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecertificationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Public Long counter exposed to other code, with no initial value assigned in this class, so
    ''' it starts at zero.
    ''' </summary>
    Public m_ChildFormNumber As Long
    ''' <summary>
    ''' Holds a single form reference, so assigning a new form here replaces whatever form was held
    ''' before.
    ''' </summary>
    Private frm As System.Windows.Forms.Form
    ''' <summary>
    ''' These three timers are created by field initializers, which run before the constructor body,
    ''' so they exist before InitializeComponent is called.
    ''' </summary>
    Private WithEvents m_tmrPickingWarning As New Timer
    Private WithEvents m_tmrFlashing As New Timer
    Private WithEvents m_tmrKPIWarning As New Timer
    ''' <summary>
    ''' Five BackgroundWorker instances, created up front like the timers; WithEvents lets their
    ''' DoWork and completion events be bound with Handles clauses.
    ''' </summary>
    Private WithEvents bgJobItemCleanUp As New System.ComponentModel.BackgroundWorker
    Private WithEvents bgDailyStartWarning As New System.ComponentModel.BackgroundWorker
    Private WithEvents bgPickingWarning As New System.ComponentModel.BackgroundWorker
    Private WithEvents bgKPIWarning As New System.ComponentModel.BackgroundWorker
    Private WithEvents bgSummaryWarning As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Only InitializeComponent runs here, so any setup that needs the designer's controls must
    ''' come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees the base form's Dispose runs even if disposing the
        ' component container throws.
        Try
            ' Managed components are released only when disposing is True, and components is
            ' checked for Nothing before Dispose is called on it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs on both the disposing path and the non-disposing path, so the base Form always
            ' gets to release its own resources.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
