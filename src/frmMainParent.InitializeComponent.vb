Partial Public Class frmMainParent
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim ExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim ExplorerBarItem7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem10 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem11 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem12 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem13 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem14 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem15 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem16 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem17 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance17 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem18 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance18 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem19 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem20 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim ExplorerBarItem21 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance21 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem22 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem23 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem24 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance24 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem25 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance25 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem26 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance26 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem27 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance27 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem28 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance28 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarGroup4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim ExplorerBarItem29 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance29 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem30 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance30 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem31 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance31 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem32 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance32 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem33 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem34 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance34 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem35 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance35 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem36 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance36 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem37 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance37 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarGroup5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim ExplorerBarItem38 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance38 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem39 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance39 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarGroup6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim ExplorerBarItem40 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance40 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem41 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim ExplorerBarItem42 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim ExplorerBarItem43 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance41 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem44 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance42 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem45 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance43 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem46 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance44 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem47 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance45 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem48 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance46 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem49 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance47 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarGroup7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim ExplorerBarItem50 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance48 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem51 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance49 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem52 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance50 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem53 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance51 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarGroup8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim ExplorerBarItem54 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim ExplorerBarItem55 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim ExplorerBarItem56 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim ExplorerBarItem57 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim ExplorerBarItem58 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim ExplorerBarGroup9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup
        Dim ExplorerBarItem59 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance52 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem60 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance53 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem61 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance54 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem62 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance55 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem63 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance56 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem64 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance57 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem65 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance58 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim ExplorerBarItem66 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem
        Dim Appearance59 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance60 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMainParent))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewDashBoardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LogOutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BarcodeScannerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChangeToUserModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisableAutoLogonToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DatabaseConnectionToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.EmailConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnablePickingWarningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InstallMobileApplicationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LabelConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MyobConnectionSettingToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.WarningsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MaintenanceToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckedOutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.LowStockItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RecertificationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteInactiveInventoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CardFileFromMYOBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImportCustomerPriceListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.DBSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.LogoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WarningsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MaintenanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckedOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoPOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActivateSoftwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.UltraExplorerBar1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLowStock = New System.Windows.Forms.Timer(Me.components)
        Me.lblPickingWarning = New Infragistics.Win.Misc.UltraLabel
        Me.MenuStrip.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.WarningsToolStripMenuItem1, Me.HelpToolStripMenuItem, Me.ImportToolStripMenuItem})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1016, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewDashBoardToolStripMenuItem, Me.LogOutToolStripMenuItem1, Me.ExitToolStripMenuItem1})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ViewDashBoardToolStripMenuItem
        '
        Me.ViewDashBoardToolStripMenuItem.Name = "ViewDashBoardToolStripMenuItem"
        Me.ViewDashBoardToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ViewDashBoardToolStripMenuItem.Text = "View Dash Board"
        '
        'LogOutToolStripMenuItem1
        '
        Me.LogOutToolStripMenuItem1.Name = "LogOutToolStripMenuItem1"
        Me.LogOutToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.LogOutToolStripMenuItem1.Text = "&Logout"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(162, 22)
        Me.ExitToolStripMenuItem1.Text = "&Exit"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BarcodeScannerToolStripMenuItem, Me.ChangeToUserModeToolStripMenuItem, Me.DisableAutoLogonToolStripMenuItem1, Me.DatabaseConnectionToolStripMenuItem1, Me.EmailConfigurationToolStripMenuItem, Me.EnablePickingWarningToolStripMenuItem, Me.InstallMobileApplicationToolStripMenuItem, Me.LabelConfigurationToolStripMenuItem, Me.MyobConnectionSettingToolStripMenuItem1})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'BarcodeScannerToolStripMenuItem
        '
        Me.BarcodeScannerToolStripMenuItem.Name = "BarcodeScannerToolStripMenuItem"
        Me.BarcodeScannerToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.BarcodeScannerToolStripMenuItem.Text = "Barcode Scanner"
        '
        'ChangeToUserModeToolStripMenuItem
        '
        Me.ChangeToUserModeToolStripMenuItem.Name = "ChangeToUserModeToolStripMenuItem"
        Me.ChangeToUserModeToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.ChangeToUserModeToolStripMenuItem.Text = "Change to User Mode"
        '
        'DisableAutoLogonToolStripMenuItem1
        '
        Me.DisableAutoLogonToolStripMenuItem1.Name = "DisableAutoLogonToolStripMenuItem1"
        Me.DisableAutoLogonToolStripMenuItem1.Size = New System.Drawing.Size(210, 22)
        Me.DisableAutoLogonToolStripMenuItem1.Text = "&Disable Auto Logon"
        '
        'DatabaseConnectionToolStripMenuItem1
        '
        Me.DatabaseConnectionToolStripMenuItem1.Name = "DatabaseConnectionToolStripMenuItem1"
        Me.DatabaseConnectionToolStripMenuItem1.Size = New System.Drawing.Size(210, 22)
        Me.DatabaseConnectionToolStripMenuItem1.Text = "Database Connection"
        '
        'EmailConfigurationToolStripMenuItem
        '
        Me.EmailConfigurationToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurationToolStripMenuItem, Me.TestToolStripMenuItem})
        Me.EmailConfigurationToolStripMenuItem.Name = "EmailConfigurationToolStripMenuItem"
        Me.EmailConfigurationToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.EmailConfigurationToolStripMenuItem.Text = "Email Configuration"
        '
        'ConfigurationToolStripMenuItem
        '
        Me.ConfigurationToolStripMenuItem.Name = "ConfigurationToolStripMenuItem"
        Me.ConfigurationToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ConfigurationToolStripMenuItem.Text = "Configuration"
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.TestToolStripMenuItem.Text = "Test"
        '
        'EnablePickingWarningToolStripMenuItem
        '
        Me.EnablePickingWarningToolStripMenuItem.Name = "EnablePickingWarningToolStripMenuItem"
        Me.EnablePickingWarningToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.EnablePickingWarningToolStripMenuItem.Text = "Enable Picking Warning"
        '
        'InstallMobileApplicationToolStripMenuItem
        '
        Me.InstallMobileApplicationToolStripMenuItem.Name = "InstallMobileApplicationToolStripMenuItem"
        Me.InstallMobileApplicationToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.InstallMobileApplicationToolStripMenuItem.Text = "Install Mobile Application"
        Me.InstallMobileApplicationToolStripMenuItem.Visible = False
        '
        'LabelConfigurationToolStripMenuItem
        '
        Me.LabelConfigurationToolStripMenuItem.Name = "LabelConfigurationToolStripMenuItem"
        Me.LabelConfigurationToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.LabelConfigurationToolStripMenuItem.Text = "Label Configuration"
        '
        'MyobConnectionSettingToolStripMenuItem1
        '
        Me.MyobConnectionSettingToolStripMenuItem1.Name = "MyobConnectionSettingToolStripMenuItem1"
        Me.MyobConnectionSettingToolStripMenuItem1.Size = New System.Drawing.Size(210, 22)
        Me.MyobConnectionSettingToolStripMenuItem1.Text = "Myob Connection Setting"
        '
        'WarningsToolStripMenuItem1
        '
        Me.WarningsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MaintenanceToolStripMenuItem1, Me.CheckedOutToolStripMenuItem1, Me.LowStockItemsToolStripMenuItem, Me.RecertificationToolStripMenuItem})
        Me.WarningsToolStripMenuItem1.Name = "WarningsToolStripMenuItem1"
        Me.WarningsToolStripMenuItem1.Size = New System.Drawing.Size(69, 20)
        Me.WarningsToolStripMenuItem1.Text = "&Warnings"
        '
        'MaintenanceToolStripMenuItem1
        '
        Me.MaintenanceToolStripMenuItem1.Name = "MaintenanceToolStripMenuItem1"
        Me.MaintenanceToolStripMenuItem1.Size = New System.Drawing.Size(160, 22)
        Me.MaintenanceToolStripMenuItem1.Text = "Maintenance"
        Me.MaintenanceToolStripMenuItem1.Visible = False
        '
        'CheckedOutToolStripMenuItem1
        '
        Me.CheckedOutToolStripMenuItem1.Name = "CheckedOutToolStripMenuItem1"
        Me.CheckedOutToolStripMenuItem1.Size = New System.Drawing.Size(160, 22)
        Me.CheckedOutToolStripMenuItem1.Text = "Checked Out"
        Me.CheckedOutToolStripMenuItem1.Visible = False
        '
        'LowStockItemsToolStripMenuItem
        '
        Me.LowStockItemsToolStripMenuItem.Name = "LowStockItemsToolStripMenuItem"
        Me.LowStockItemsToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.LowStockItemsToolStripMenuItem.Text = "Low Stock Items"
        '
        'RecertificationToolStripMenuItem
        '
        Me.RecertificationToolStripMenuItem.Name = "RecertificationToolStripMenuItem"
        Me.RecertificationToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.RecertificationToolStripMenuItem.Text = "Recertification"
        Me.RecertificationToolStripMenuItem.Visible = False
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem1, Me.DeleteInactiveInventoryToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(204, 22)
        Me.AboutToolStripMenuItem1.Text = "&About ..."
        '
        'DeleteInactiveInventoryToolStripMenuItem
        '
        Me.DeleteInactiveInventoryToolStripMenuItem.Name = "DeleteInactiveInventoryToolStripMenuItem"
        Me.DeleteInactiveInventoryToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.DeleteInactiveInventoryToolStripMenuItem.Text = "Delete Inactive Inventory"
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CardFileFromMYOBToolStripMenuItem, Me.ImportCustomerPriceListToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.ImportToolStripMenuItem.Text = "Import"
        '
        'CardFileFromMYOBToolStripMenuItem
        '
        Me.CardFileFromMYOBToolStripMenuItem.Name = "CardFileFromMYOBToolStripMenuItem"
        Me.CardFileFromMYOBToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.CardFileFromMYOBToolStripMenuItem.Text = "Card File From MYOB"
        '
        'ImportCustomerPriceListToolStripMenuItem
        '
        Me.ImportCustomerPriceListToolStripMenuItem.Name = "ImportCustomerPriceListToolStripMenuItem"
        Me.ImportCustomerPriceListToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ImportCustomerPriceListToolStripMenuItem.Text = "Import Supplier Price List"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DBSettingsToolStripMenuItem, Me.ToolStripSeparator1, Me.LogoutToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(37, 20)
        Me.FileMenu.Text = "&File"
        '
        'DBSettingsToolStripMenuItem
        '
        Me.DBSettingsToolStripMenuItem.Name = "DBSettingsToolStripMenuItem"
        Me.DBSettingsToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.DBSettingsToolStripMenuItem.Text = "Database Settings"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(164, 6)
        '
        'LogoutToolStripMenuItem
        '
        Me.LogoutToolStripMenuItem.Name = "LogoutToolStripMenuItem"
        Me.LogoutToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.LogoutToolStripMenuItem.Text = "&Logout"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'WarningsToolStripMenuItem
        '
        Me.WarningsToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.WarningsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MaintenanceToolStripMenuItem, Me.CheckedOutToolStripMenuItem, Me.AutoPOToolStripMenuItem})
        Me.WarningsToolStripMenuItem.Name = "WarningsToolStripMenuItem"
        Me.WarningsToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
        Me.WarningsToolStripMenuItem.Text = "Warnings"
        '
        'MaintenanceToolStripMenuItem
        '
        Me.MaintenanceToolStripMenuItem.Name = "MaintenanceToolStripMenuItem"
        Me.MaintenanceToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.MaintenanceToolStripMenuItem.Text = "Maintenance"
        '
        'CheckedOutToolStripMenuItem
        '
        Me.CheckedOutToolStripMenuItem.Name = "CheckedOutToolStripMenuItem"
        Me.CheckedOutToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.CheckedOutToolStripMenuItem.Text = "Checked Out"
        '
        'AutoPOToolStripMenuItem
        '
        Me.AutoPOToolStripMenuItem.Name = "AutoPOToolStripMenuItem"
        Me.AutoPOToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.AutoPOToolStripMenuItem.Text = "Low Stock Items"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator8, Me.AboutToolStripMenuItem, Me.ActivateSoftwareToolStripMenuItem})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(44, 20)
        Me.HelpMenu.Text = "&Help"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(163, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.AboutToolStripMenuItem.Text = "&About ..."
        '
        'ActivateSoftwareToolStripMenuItem
        '
        Me.ActivateSoftwareToolStripMenuItem.Name = "ActivateSoftwareToolStripMenuItem"
        Me.ActivateSoftwareToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.ActivateSoftwareToolStripMenuItem.Text = "Activate Software"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.UltraExplorerBar1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1016, 708)
        Me.SplitContainer1.SplitterDistance = 183
        Me.SplitContainer1.TabIndex = 9
        '
        'UltraExplorerBar1
        '
        Me.UltraExplorerBar1.Dock = System.Windows.Forms.DockStyle.Fill
        ExplorerBarItem1.Key = "Inventory"
        Appearance1.Image = My.Resources.Resources.Inventories
        ExplorerBarItem1.Settings.AppearancesLarge.Appearance = Appearance1
        ExplorerBarItem1.Text = "Inventory"
        ExplorerBarItem2.Key = "Item"
        Appearance2.Image = My.Resources.Resources.Items
        ExplorerBarItem2.Settings.AppearancesLarge.Appearance = Appearance2
        ExplorerBarItem2.Text = "Item"
        ExplorerBarItem3.Key = "Purchase Order"
        Appearance3.Image = My.Resources.Resources.PurchaseOrders
        ExplorerBarItem3.Settings.AppearancesLarge.Appearance = Appearance3
        ExplorerBarItem3.Text = "Purchase Order"
        ExplorerBarItem4.Key = "Sale Order"
        Appearance4.Image = My.Resources.Resources.SaleOrders
        ExplorerBarItem4.Settings.AppearancesLarge.Appearance = Appearance4
        ExplorerBarItem4.Text = "Sale Order"
        ExplorerBarItem4.Visible = False
        ExplorerBarItem5.Key = "Job"
        Appearance5.Image = My.Resources.Resources.Jobs
        ExplorerBarItem5.Settings.AppearancesLarge.Appearance = Appearance5
        ExplorerBarItem5.Text = "Job"
        ExplorerBarItem6.Key = "Time Sheet"
        Appearance6.Image = My.Resources.Resources.SaleOrders
        ExplorerBarItem6.Settings.AppearancesLarge.Appearance = Appearance6
        ExplorerBarItem6.Text = "Time Sheet"
        ExplorerBarGroup1.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {ExplorerBarItem1, ExplorerBarItem2, ExplorerBarItem3, ExplorerBarItem4, ExplorerBarItem5, ExplorerBarItem6})
        ExplorerBarGroup1.Key = "Inventory Manager"
        ExplorerBarGroup1.Text = "Inventory Manager"
        ExplorerBarItem7.Key = "Item"
        Appearance7.Image = My.Resources.Resources.Report
        ExplorerBarItem7.Settings.AppearancesLarge.Appearance = Appearance7
        ExplorerBarItem7.Text = "Item"
        ExplorerBarItem8.Key = "Item Barcode"
        Appearance8.Image = My.Resources.Resources.Report
        ExplorerBarItem8.Settings.AppearancesLarge.Appearance = Appearance8
        ExplorerBarItem8.Text = "Item Barcode"
        ExplorerBarItem8.Visible = False
        ExplorerBarItem9.Key = "Inventory"
        Appearance9.Image = My.Resources.Resources.Report
        ExplorerBarItem9.Settings.AppearancesLarge.Appearance = Appearance9
        ExplorerBarItem9.Text = "Inventory"
        ExplorerBarItem10.Key = "Inventory Item"
        Appearance10.Image = My.Resources.Resources.Report
        ExplorerBarItem10.Settings.AppearancesLarge.Appearance = Appearance10
        ExplorerBarItem10.Text = "Inventory Item"
        ExplorerBarItem11.Key = "Inventory Check Out"
        Appearance11.Image = My.Resources.Resources.Report
        ExplorerBarItem11.Settings.AppearancesLarge.Appearance = Appearance11
        ExplorerBarItem11.Text = "Inventory Check Out"
        ExplorerBarItem12.Key = "Inventory Check In"
        Appearance12.Image = My.Resources.Resources.Report
        ExplorerBarItem12.Settings.AppearancesLarge.Appearance = Appearance12
        ExplorerBarItem12.Text = "Inventory Check In"
        ExplorerBarItem13.Key = "Inventory Receive"
        Appearance13.Image = My.Resources.Resources.Report
        ExplorerBarItem13.Settings.AppearancesLarge.Appearance = Appearance13
        ExplorerBarItem13.Text = "Inventory Receive"
        ExplorerBarItem14.Key = "Inventory Remove"
        Appearance14.Image = My.Resources.Resources.Report
        ExplorerBarItem14.Settings.AppearancesLarge.Appearance = Appearance14
        ExplorerBarItem14.Text = "Inventory Remove"
        ExplorerBarItem15.Key = "Inventory Return"
        Appearance15.Image = My.Resources.Resources.Report
        ExplorerBarItem15.Settings.AppearancesLarge.Appearance = Appearance15
        ExplorerBarItem15.Text = "Inventory Return"
        ExplorerBarItem16.Key = "Inventory Stocktake"
        Appearance16.Image = My.Resources.Resources.Report
        ExplorerBarItem16.Settings.AppearancesLarge.Appearance = Appearance16
        ExplorerBarItem16.Text = "Inventory Stocktake"
        ExplorerBarItem17.Key = "Request Price"
        Appearance17.Image = My.Resources.Resources.Report
        ExplorerBarItem17.Settings.AppearancesLarge.Appearance = Appearance17
        ExplorerBarItem17.Text = "Request Price"
        ExplorerBarItem18.Key = "Recertification"
        Appearance18.Image = My.Resources.Resources.Report
        ExplorerBarItem18.Settings.AppearancesLarge.Appearance = Appearance18
        ExplorerBarItem18.Text = "Recertification"
        ExplorerBarItem19.Key = "Time Sheet"
        Appearance19.Image = My.Resources.Resources.Report
        ExplorerBarItem19.Settings.AppearancesLarge.Appearance = Appearance19
        ExplorerBarItem19.Text = "Time Sheet"
        ExplorerBarItem20.Key = "Item Allocation"
        Appearance20.Image = My.Resources.Resources.Report
        ExplorerBarItem20.Settings.AppearancesLarge.Appearance = Appearance20
        ExplorerBarItem20.Text = "Item Allocation"
        ExplorerBarGroup2.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {ExplorerBarItem7, ExplorerBarItem8, ExplorerBarItem9, ExplorerBarItem10, ExplorerBarItem11, ExplorerBarItem12, ExplorerBarItem13, ExplorerBarItem14, ExplorerBarItem15, ExplorerBarItem16, ExplorerBarItem17, ExplorerBarItem18, ExplorerBarItem19, ExplorerBarItem20})
        ExplorerBarGroup2.Key = "Reports"
        ExplorerBarGroup2.Text = "Reports"
        ExplorerBarItem21.Key = "List Assets"
        Appearance21.Image = My.Resources.Resources.AssetList
        ExplorerBarItem21.Settings.AppearancesLarge.Appearance = Appearance21
        ExplorerBarItem21.Text = "List Assets"
        ExplorerBarItem22.Key = "Move"
        Appearance22.Image = My.Resources.Resources.AssetMove
        ExplorerBarItem22.Settings.AppearancesLarge.Appearance = Appearance22
        ExplorerBarItem22.Text = "Move"
        ExplorerBarItem23.Key = "Check Out"
        Appearance23.Image = My.Resources.Resources.AssetOut
        ExplorerBarItem23.Settings.AppearancesLarge.Appearance = Appearance23
        ExplorerBarItem23.Text = "Check Out"
        ExplorerBarItem24.Key = "Check In"
        Appearance24.Image = My.Resources.Resources.AssetIn
        ExplorerBarItem24.Settings.AppearancesLarge.Appearance = Appearance24
        ExplorerBarItem24.Text = "Check In"
        ExplorerBarItem25.Key = "Audit"
        Appearance25.Image = My.Resources.Resources.AssetAudit
        ExplorerBarItem25.Settings.AppearancesLarge.Appearance = Appearance25
        ExplorerBarItem25.Text = "Audit"
        ExplorerBarItem26.Key = "Dispose"
        Appearance26.Image = My.Resources.Resources.AssetDispose
        ExplorerBarItem26.Settings.AppearancesLarge.Appearance = Appearance26
        ExplorerBarItem26.Text = "Dispose"
        ExplorerBarItem27.Key = "Maintenance Entry"
        Appearance27.Image = My.Resources.Resources.AssetMaintenance
        ExplorerBarItem27.Settings.AppearancesLarge.Appearance = Appearance27
        ExplorerBarItem27.Text = "Maintenance Entry"
        ExplorerBarItem28.Key = "Search"
        Appearance28.Image = My.Resources.Resources.AssetSearch
        ExplorerBarItem28.Settings.AppearancesLarge.Appearance = Appearance28
        ExplorerBarItem28.Text = "Search"
        ExplorerBarItem28.Visible = False
        ExplorerBarGroup3.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {ExplorerBarItem21, ExplorerBarItem22, ExplorerBarItem23, ExplorerBarItem24, ExplorerBarItem25, ExplorerBarItem26, ExplorerBarItem27, ExplorerBarItem28})
        ExplorerBarGroup3.Key = "Asset System"
        ExplorerBarGroup3.Text = "Asset System"
        ExplorerBarGroup3.Visible = False
        ExplorerBarItem29.Key = "Asset Report"
        Appearance29.Image = My.Resources.Resources.AssetReport
        ExplorerBarItem29.Settings.AppearancesLarge.Appearance = Appearance29
        ExplorerBarItem29.Text = "Asset Report"
        ExplorerBarItem30.Key = "Check Out Company Report"
        Appearance30.Image = My.Resources.Resources.CompanyReportOut
        ExplorerBarItem30.Settings.AppearancesLarge.Appearance = Appearance30
        ExplorerBarItem30.Text = "Check Out Company Report"
        ExplorerBarItem31.Key = "Check Out Employee Report"
        Appearance31.Image = My.Resources.Resources.UserReportOut
        ExplorerBarItem31.Settings.AppearancesLarge.Appearance = Appearance31
        ExplorerBarItem31.Text = "Check Out Employee Report"
        ExplorerBarItem32.Key = "Customers Report"
        Appearance32.Image = My.Resources.Resources.UserReport
        ExplorerBarItem32.Settings.AppearancesLarge.Appearance = Appearance32
        ExplorerBarItem32.Text = "Customers Report"
        ExplorerBarItem33.Key = "Employee Report"
        Appearance33.Image = My.Resources.Resources.UserReport
        ExplorerBarItem33.Settings.AppearancesLarge.Appearance = Appearance33
        ExplorerBarItem33.Text = "Employee Report"
        ExplorerBarItem34.Key = "Asset Type Report"
        Appearance34.Image = My.Resources.Resources.AssetTypeReport
        ExplorerBarItem34.Settings.AppearancesLarge.Appearance = Appearance34
        ExplorerBarItem34.Text = "Asset Type Report"
        ExplorerBarItem35.Key = "Location Report"
        Appearance35.Image = My.Resources.Resources.LocationReport
        ExplorerBarItem35.Settings.AppearancesLarge.Appearance = Appearance35
        ExplorerBarItem35.Text = "Location Report"
        ExplorerBarItem36.Key = "Maintenance Report"
        Appearance36.Image = My.Resources.Resources.AssetReport
        ExplorerBarItem36.Settings.AppearancesLarge.Appearance = Appearance36
        ExplorerBarItem36.Text = "Maintenance Report"
        ExplorerBarItem37.Key = "Audit Report"
        Appearance37.Image = My.Resources.Resources.AssetReport
        ExplorerBarItem37.Settings.AppearancesLarge.Appearance = Appearance37
        ExplorerBarItem37.Text = "Audit Report"
        ExplorerBarGroup4.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {ExplorerBarItem29, ExplorerBarItem30, ExplorerBarItem31, ExplorerBarItem32, ExplorerBarItem33, ExplorerBarItem34, ExplorerBarItem35, ExplorerBarItem36, ExplorerBarItem37})
        ExplorerBarGroup4.Key = "Asset Reports"
        ExplorerBarGroup4.Text = "Asset Reports"
        ExplorerBarGroup4.Visible = False
        ExplorerBarItem38.Key = "Synch"
        Appearance38.Image = My.Resources.Resources.PDA
        ExplorerBarItem38.Settings.AppearancesLarge.Appearance = Appearance38
        ExplorerBarItem38.Text = "Synch"
        ExplorerBarItem39.Key = "Confirm From Mobile"
        Appearance39.Image = My.Resources.Resources.SyncOk
        ExplorerBarItem39.Settings.AppearancesLarge.Appearance = Appearance39
        ExplorerBarItem39.Text = "Confirm From Mobile"
        ExplorerBarItem39.Visible = False
        ExplorerBarGroup5.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {ExplorerBarItem38, ExplorerBarItem39})
        ExplorerBarGroup5.Key = "Mobility"
        ExplorerBarGroup5.Text = "Mobility"
        ExplorerBarItem40.Key = "Company Information"
        Appearance40.Image = My.Resources.Resources.CompanyInfo
        ExplorerBarItem40.Settings.AppearancesLarge.Appearance = Appearance40
        ExplorerBarItem40.Text = "Company Information"
        ExplorerBarItem40.Visible = False
        ExplorerBarItem41.Key = "Database Management"
        ExplorerBarItem41.Text = "Database Management"
        ExplorerBarItem41.Visible = False
        ExplorerBarItem42.Key = "Security"
        ExplorerBarItem42.Text = "Security"
        ExplorerBarItem42.Visible = False
        ExplorerBarItem43.Key = "Options"
        Appearance41.Image = My.Resources.Resources.Options
        ExplorerBarItem43.Settings.AppearancesLarge.Appearance = Appearance41
        ExplorerBarItem43.Text = "Options"
        ExplorerBarItem43.Visible = False
        ExplorerBarItem44.Key = "License Management"
        Appearance42.Image = My.Resources.Resources.License
        ExplorerBarItem44.Settings.AppearancesLarge.Appearance = Appearance42
        ExplorerBarItem44.Text = "License Management"
        ExplorerBarItem44.Visible = False
        ExplorerBarItem45.Key = "App Configurations"
        Appearance43.Image = My.Resources.Resources.Settings
        ExplorerBarItem45.Settings.AppearancesLarge.Appearance = Appearance43
        ExplorerBarItem45.Text = "App Configurations"
        ExplorerBarItem46.Key = "SerialPort Configurations"
        Appearance44.Image = My.Resources.Resources.Settings
        ExplorerBarItem46.Settings.AppearancesLarge.Appearance = Appearance44
        ExplorerBarItem46.Text = "SerialPort Configurations"
        ExplorerBarItem46.Visible = False
        ExplorerBarItem47.Key = "User"
        Appearance45.Image = My.Resources.Resources.Users
        ExplorerBarItem47.Settings.AppearancesLarge.Appearance = Appearance45
        ExplorerBarItem47.Text = "User"
        ExplorerBarItem48.Key = "Import Data"
        Appearance46.Image = My.Resources.Resources.excel
        ExplorerBarItem48.Settings.AppearancesLarge.Appearance = Appearance46
        ExplorerBarItem48.Text = "Import Data"
        ExplorerBarItem48.Visible = False
        ExplorerBarItem49.Key = "MYOB File"
        Appearance47.Image = My.Resources.Resources.MYOB
        ExplorerBarItem49.Settings.AppearancesLarge.Appearance = Appearance47
        ExplorerBarItem49.Text = "MYOB File"
        ExplorerBarItem49.Visible = False
        ExplorerBarGroup6.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {ExplorerBarItem40, ExplorerBarItem41, ExplorerBarItem42, ExplorerBarItem43, ExplorerBarItem44, ExplorerBarItem45, ExplorerBarItem46, ExplorerBarItem47, ExplorerBarItem48, ExplorerBarItem49})
        ExplorerBarGroup6.Key = "Administration"
        ExplorerBarGroup6.Text = "Administration"
        ExplorerBarItem50.Key = "Privilege"
        Appearance48.Image = My.Resources.Resources.System
        ExplorerBarItem50.Settings.AppearancesLarge.Appearance = Appearance48
        ExplorerBarItem50.Text = "Privilege"
        ExplorerBarItem51.Key = "Salutation"
        Appearance49.Image = My.Resources.Resources.System
        ExplorerBarItem51.Settings.AppearancesLarge.Appearance = Appearance49
        ExplorerBarItem51.Text = "Salutation"
        ExplorerBarItem52.Key = "Company Type"
        Appearance50.Image = My.Resources.Resources.System
        ExplorerBarItem52.Settings.AppearancesLarge.Appearance = Appearance50
        ExplorerBarItem52.Text = "Company Type"
        ExplorerBarItem53.Key = "Default"
        Appearance51.Image = My.Resources.Resources.Default1
        ExplorerBarItem53.Settings.AppearancesLarge.Appearance = Appearance51
        ExplorerBarItem53.Text = "Default"
        ExplorerBarGroup7.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {ExplorerBarItem50, ExplorerBarItem51, ExplorerBarItem52, ExplorerBarItem53})
        ExplorerBarGroup7.Key = "Maintenance"
        ExplorerBarGroup7.Text = "Maintenance"
        ExplorerBarItem54.Key = "Asset Tags"
        ExplorerBarItem54.Text = "Asset Tags"
        ExplorerBarItem55.Key = "Location Labels"
        ExplorerBarItem55.Text = "Location Labels"
        ExplorerBarItem56.Key = "Employee Badges"
        ExplorerBarItem56.Text = "Employee Badges"
        ExplorerBarItem57.Key = "Launch Labeler"
        ExplorerBarItem57.Text = "Launch Labeler"
        ExplorerBarItem58.Key = "Browse to Label File"
        ExplorerBarItem58.Text = "Browse to Label File"
        ExplorerBarGroup8.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {ExplorerBarItem54, ExplorerBarItem55, ExplorerBarItem56, ExplorerBarItem57, ExplorerBarItem58})
        ExplorerBarGroup8.Key = "Labels"
        ExplorerBarGroup8.Text = "Labels"
        ExplorerBarGroup8.Visible = False
        ExplorerBarItem59.Key = "Category"
        Appearance52.Image = My.Resources.Resources.Category
        ExplorerBarItem59.Settings.AppearancesLarge.Appearance = Appearance52
        ExplorerBarItem59.Text = "Category"
        ExplorerBarItem60.Key = "Company"
        Appearance53.Image = My.Resources.Resources.Company
        ExplorerBarItem60.Settings.AppearancesLarge.Appearance = Appearance53
        ExplorerBarItem60.Text = "Company"
        ExplorerBarItem61.Key = "Department"
        Appearance54.Image = My.Resources.Resources.System
        ExplorerBarItem61.Settings.AppearancesLarge.Appearance = Appearance54
        ExplorerBarItem61.Text = "Department"
        ExplorerBarItem62.Key = "Location"
        Appearance55.Image = My.Resources.Resources.Location
        ExplorerBarItem62.Settings.AppearancesLarge.Appearance = Appearance55
        ExplorerBarItem62.Text = "Location"
        ExplorerBarItem63.Key = "Lot"
        Appearance56.Image = My.Resources.Resources.Lot
        ExplorerBarItem63.Settings.AppearancesLarge.Appearance = Appearance56
        ExplorerBarItem63.Text = "Lot"
        ExplorerBarItem64.Key = "Pallet"
        Appearance57.Image = My.Resources.Resources.Pallet
        ExplorerBarItem64.Settings.AppearancesLarge.Appearance = Appearance57
        ExplorerBarItem64.Text = "Pallet"
        ExplorerBarItem65.Key = "Site"
        Appearance58.Image = My.Resources.Resources.Site
        ExplorerBarItem65.Settings.AppearancesLarge.Appearance = Appearance58
        ExplorerBarItem65.Text = "Site"
        ExplorerBarItem66.Key = "Tax"
        Appearance59.Image = My.Resources.Resources.dollar
        ExplorerBarItem66.Settings.AppearancesLarge.Appearance = Appearance59
        ExplorerBarItem66.Text = "Tax"
        ExplorerBarGroup9.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {ExplorerBarItem59, ExplorerBarItem60, ExplorerBarItem61, ExplorerBarItem62, ExplorerBarItem63, ExplorerBarItem64, ExplorerBarItem65, ExplorerBarItem66})
        ExplorerBarGroup9.Key = "Application Setup"
        ExplorerBarGroup9.Text = "Application Setup"
        Me.UltraExplorerBar1.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {ExplorerBarGroup1, ExplorerBarGroup2, ExplorerBarGroup3, ExplorerBarGroup4, ExplorerBarGroup5, ExplorerBarGroup6, ExplorerBarGroup7, ExplorerBarGroup8, ExplorerBarGroup9})
        Me.UltraExplorerBar1.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.LargeImagesWithText
        Me.UltraExplorerBar1.ImageSizeLarge = New System.Drawing.Size(52, 52)
        Me.UltraExplorerBar1.Location = New System.Drawing.Point(0, 0)
        Me.UltraExplorerBar1.Name = "UltraExplorerBar1"
        Me.UltraExplorerBar1.Size = New System.Drawing.Size(179, 704)
        Me.UltraExplorerBar1.Style = Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarStyle.Listbar
        Me.UltraExplorerBar1.TabIndex = 1
        '
        'TimerLowStock
        '
        Me.TimerLowStock.Interval = 500
        '
        'lblPickingWarning
        '
        Me.lblPickingWarning.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance60.ForeColor = System.Drawing.Color.Red
        Appearance60.TextHAlignAsString = "Left"
        Appearance60.TextVAlignAsString = "Middle"
        Me.lblPickingWarning.Appearance = Appearance60
        Me.lblPickingWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPickingWarning.Location = New System.Drawing.Point(723, 1)
        Me.lblPickingWarning.Name = "lblPickingWarning"
        Me.lblPickingWarning.Size = New System.Drawing.Size(281, 23)
        Me.lblPickingWarning.TabIndex = 11
        Me.lblPickingWarning.Text = "PICKING DUE ..."
        '
        'frmMainParent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 732)
        Me.Controls.Add(Me.lblPickingWarning)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.MenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.MinimumSize = New System.Drawing.Size(1022, 726)
        Me.Name = "frmMainParent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Main"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.UltraExplorerBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
