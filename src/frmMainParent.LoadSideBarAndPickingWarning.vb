' Sets up the main window when it loads and sends each side bar click to the screen it opens. Load
' reads this PC's settings into globals and shows the first list screen. It then starts a one-shot
' low stock timer, the picking warning and a background worker that calls CorrectInstalledItem for
' each job. List screens replace one another in the right-hand panel through ShowChildForm, while
' dialogs open modally on top. On a picking machine a worker counts open pick requests once a
' minute, and a half-second timer flashes the warning label while that count is above zero.
Option Explicit On

Partial Public Class frmMainParent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The settings are read into globals before SetPickingWarning runs, so it sees this PC's
    ''' IsPickingMachine value.
    ''' </summary>
    Private Sub frmMainParent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetDefaultValues()
        SetPrivilegeView()

        ' This PC's own settings (the program's .config file).
        g_blnMyobEnable = (clsAppconfigSettings.ReadSetting("MYOBEnable") = "True")
        ' Kept as text; SetPickingWarning compares it with "True".
        g_strPickingMachine = clsAppconfigSettings.ReadSetting("IsPickingMachine")
        ' These label paths are passed, with their setting keys, to AskLabelPath in
        ' LabelConfigurationToolStripMenuItem_Click.
        g_strItemLabelType1 = clsAppconfigSettings.ReadSetting("ItemLabelType1")
        g_strItemLabelType2 = clsAppconfigSettings.ReadSetting("ItemLabelType2")
        g_strInventoryLabelType1 = clsAppconfigSettings.ReadSetting("InventoryLabelType1")
        g_strInventoryLabelType2 = clsAppconfigSettings.ReadSetting("InventoryLabelType2")
        g_strSerialLabelType1 = clsAppconfigSettings.ReadSetting("SerialLabelType1")
        g_strSerialLabelType2 = clsAppconfigSettings.ReadSetting("SerialLabelType2")

        LoadInitialForm()

        ' FormClosing cancels these workers, which needs cancellation turned on.
        bgPickingWarning.WorkerSupportsCancellation = True
        bgKPIWarning.WorkerSupportsCancellation = True
        bgJobItemCleanUp.WorkerSupportsCancellation = True

        ' The low stock check runs once, shortly after the window is up.
        TimerLowStock.Enabled = True
        ' 60000 ms means the open pick requests are counted once a minute while the warning is on.
        m_tmrPickingWarning.Interval = 60000
        ' At 500 ms the colour changes twice a second, giving one on-off blink each second.
        m_tmrFlashing.Interval = 500
        ' Runs the first check at once instead of waiting a minute for the first tick.
        SetPickingWarning()
        ' Started once per load; bgJobItemCleanUp_Stop cancels it if it is still busy.
        bgJobItemCleanUp.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Puts a list screen into the right-hand panel in place of the open one, as LoadInitialForm
    ''' does.
    ''' </summary>
    Private Sub ShowChildForm(ByVal frmChild As Form)
        ' Closing the open child first keeps one list screen in the panel; when frm is Nothing
        ' there is nothing to close.
        If frm IsNot Nothing Then frm.Close()
        frm = frmChild
        ' A form must have TopLevel False before it can be placed inside a panel; setting Parent
        ' on a top-level form throws.
        frm.TopLevel = False
        frm.Parent = Me.SplitContainer1.Panel2
        ' Each call adds one, so a counter at 2 titles the next screen "Window 3".
        m_ChildFormNumber += 1
        frm.Text = "Window " & m_ChildFormNumber
        frm.Show()
    End Sub

    ''' <summary>
    ''' The group key picks the section and the item key picks the screen. A list screen goes to
    ''' ShowChildForm and a dialog is shown modally. A key that matches no case leaves both Nothing,
    ''' so the click does nothing.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Dim frmChild As Form = Nothing
        Dim frmDialog As Form = Nothing
        Try
            Select Case e.Item.Group.Key
                Case "Inventory Manager"
                    ' Stored for every item in this group, even one whose key matches no screen
                    ' below.
                    gSelectedInventoryManagerItem = e.Item.Text
                    Select Case e.Item.Key
                        Case "Inventory" : frmChild = New frmInventoryView(Me)
                        Case "Item" : frmChild = New frmItemsView(Me)
                        Case "Purchase Order" : frmChild = New frmPurchaseOrdersView(Me)
                        Case "Sale Order" : frmChild = New frmSaleOrdersView(Me)
                        Case "Job" : frmChild = New frmJobsView(Me)
                    End Select
                Case "Reports"
                    ' The filter form opens frmReportsViewer, which loads the file gRptFileName
                    ' names; the forms that choose their file themselves set it on Run.
                    ' "Pelvoro Belnorel" has its own (rpt_GJ_) item, inventory and receive layouts.
                    Dim strReport As String = "\Reports\rpt"
                    ' This configuration lookup runs on every Reports click. For the registered
                    ' company named here, "Item" gives "\Reports\rpt_GJ_Item.rpt" rather than
                    ' "\Reports\rptItem.rpt"; the reports with fixed paths are unaffected.
                    If clsDatabaseFunctions.ConfigurationGetValue("Registered Company") = "Pelvoro Belnorel" Then strReport = "\Reports\rpt_GJ_"
                    Select Case e.Item.Key
                        Case "Item" : gRptFileName = strReport & "Item.rpt" : frmChild = New frmReportItem(Me)
                        Case "Item Barcode" : gRptFileName = "\Reports\rptItemBarcode.rpt" : frmChild = New frmReportItemBarcode(Me)
                        Case "Inventory" : gRptFileName = strReport & "Inventory.rpt" : frmChild = New frmReportInventory(Me)
                        Case "Inventory Item" : gRptFileName = strReport & "InventoryItem.rpt" : frmChild = New frmReportInventoryItem(Me)
                        Case "Inventory Check Out" : gRptFileName = "\Reports\rptInventoryCheckOut.rpt" : frmChild = New frmReportInventoryCheckOut(Me)
                        Case "Inventory Check In" : gRptFileName = "\Reports\rptInventoryCheckIn.rpt" : frmChild = New frmReportInventoryCheckIn(Me)
                        Case "Inventory Receive" : gRptFileName = strReport & "InventoryReceive.rpt" : frmChild = New frmReportInventoryReceive(Me)
                        ' Until such a form sets it, gRptFileName still holds the path left by the
                        ' last report click.
                        Case "Inventory Remove" : frmChild = New frmReportInventoryRemove(Me)
                        Case "Inventory Return" : gRptFileName = "\Reports\rptInventoryReturn.rpt" : frmChild = New frmReportInventoryReturn(Me)
                        Case "Inventory Stocktake" : frmChild = New frmReportInventoryStocktake(Me)
                        Case "Request Price" : gRptFileName = "\Reports\rptItemRequestPricing.rpt" : frmChild = New frmReportItemRequestPrice(Me)
                        Case "Recertification" : frmChild = New frmReportRecertification(Me)
                        Case "Time Sheet" : frmChild = New frmReportTimeSheet(Me)
                        Case "Item Allocation" : frmChild = New frmReportItemAllocation(Me)
                    End Select
                Case "Mobility"
                    ' Synch is the only item in this group that opens anything, and it opens as a
                    ' modal dialog.
                    If e.Item.Key = "Synch" Then frmDialog = New frmDataTransfer
                Case "Administration"
                    Select Case e.Item.Key
                        Case "App Configurations" : frmChild = New frmConfigurationView(Me)
                        Case "SerialPort Configurations" : frmDialog = New frmSerialPortConfiguration
                        Case "User" : frmChild = New frmUsersView(Me)
                        Case "Import Data" : frmChild = New frmImportDataValidation(Me)
                        Case "MYOB File" : frmDialog = New frmMYOBFile
                    End Select
                Case "Maintenance"
                    Select Case e.Item.Key
                        Case "Privilege" : frmChild = New frmPrivilegeView(Me)
                        Case "Salutation" : frmChild = New frmSalutationView(Me)
                        Case "Company Type" : frmChild = New frmCompanyTypeView(Me)
                        Case "Default" : frmChild = New frmDefaultView(Me)
                    End Select
                Case "Application Setup"
                    Select Case e.Item.Key
                        Case "Category" : frmChild = New frmCategoryView(Me)
                        Case "Company" : frmChild = New frmCompanyView(Me)
                        Case "Department" : frmChild = New frmDepartmentView(Me)
                        Case "Location" : frmChild = New frmLocationView(Me)
                        Case "Lot" : frmChild = New frmLotView(Me)
                        Case "Pallet" : frmChild = New frmPalletView(Me)
                        Case "Site" : frmChild = New frmSiteView(Me)
                        Case "Tax" : frmChild = New frmTaxView(Me)
                    End Select
            End Select

            ' Each branch above sets at most one of the two forms, so a click either fills the
            ' panel or opens a dialog.
            If frmChild IsNot Nothing Then ShowChildForm(frmChild)
            ' ShowDialog blocks until the dialog closes, and the child already in the panel stays
            ' open underneath.
            If frmDialog IsNot Nothing Then frmDialog.ShowDialog()
        Catch ex As Exception
            ' Any exception while building or showing a screen is reported here, so it does not
            ' escape the click event.
            MessageBox.Show("Error Action Bar " & ex.Message)
        End Try
    End Sub

    Private Sub TimerLowStock_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerLowStock.Tick
        ' Disabled before the check, so the check runs once per load even if CheckLowStockItems
        ' takes longer than the interval.
        TimerLowStock.Enabled = False
        CheckLowStockItems()
    End Sub

    ''' <summary>
    ''' On a picking machine (setting IsPickingMachine) the open pick requests are looked up now
    ''' and every minute, and lblPickingWarning flashes while there are any.
    ''' </summary>
    Private Sub SetPickingWarning()
        ' Every call resets the label and the flashing, so turning the setting off also hides a
        ' warning left from before.
        lblPickingWarning.Visible = False
        m_tmrFlashing.Enabled = False
        ' The minute timer's Enabled flag also serves as the on/off state that RunWorkerCompleted
        ' checks.
        m_tmrPickingWarning.Enabled = (g_strPickingMachine = "True")
        ' IsBusy is checked because RunWorkerAsync throws InvalidOperationException while the
        ' worker is still running.
        If m_tmrPickingWarning.Enabled AndAlso Not bgPickingWarning.IsBusy Then bgPickingWarning.RunWorkerAsync()
    End Sub

    Private Sub m_tmrPickingWarning_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_tmrPickingWarning.Tick
        ' If a slow query is still running when a tick arrives, that tick is skipped rather than
        ' starting a second run.
        If Not bgPickingWarning.IsBusy Then bgPickingWarning.RunWorkerAsync()
    End Sub

    Private Sub bgPickingWarning_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgPickingWarning.DoWork
        ' Runs off the UI thread, so only the row count is handed back; the label is changed in
        ' RunWorkerCompleted, on the UI thread.
        e.Result = clsDbiRequestPicking.GetDataSetViewWarning("", "").Tables(0).Rows.Count
    End Sub

    Private Sub bgPickingWarning_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgPickingWarning.RunWorkerCompleted
        ' The result is dropped if the query failed, the form is gone, or the warning was turned
        ' off while the query ran. This stops a stale count from showing the label again.
        If e.Error IsNot Nothing OrElse IsDisposed OrElse Not m_tmrPickingWarning.Enabled Then Exit Sub
        ' For example, 3 open requests show the label and start the flashing, while 0 hides it and
        ' stops the flash timer.
        lblPickingWarning.Visible = CInt(e.Result) > 0
        m_tmrFlashing.Enabled = lblPickingWarning.Visible
    End Sub

    Private Sub m_tmrFlashing_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_tmrFlashing.Tick
        ' Flashes by swapping the text colour between red and the form's back colour, so the text
        ' vanishes every other tick while the label stays visible.
        If lblPickingWarning.Appearance.ForeColor = Color.Red Then
            lblPickingWarning.Appearance.ForeColor = Me.BackColor
        Else
            lblPickingWarning.Appearance.ForeColor = Color.Red
        End If
    End Sub

    Private Sub lblPickingWarning_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblPickingWarning.Click
        Dim frmWarning As New frmJobRequestPickWarning
        frmWarning.ShowDialog()
        If Not bgPickingWarning.IsBusy Then bgPickingWarning.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Puts the items issued to each job that no task lists into the job's Misc task.
    ''' </summary>
    Private Sub bgJobItemCleanUp_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgJobItemCleanUp.DoWork
        ' The job list is fetched once at the start. Cancellation is checked before each job, so a
        ' job that is already being corrected finishes first.
        For Each drJob As DataRow In clsDbiJob.GetDataSet().Tables(0).Rows
            If bgJobItemCleanUp.CancellationPending Then
                e.Cancel = True
                Exit For
            End If
            clsDbilnkTaskItems.CorrectInstalledItem(CLng(drJob("JobID")))
        Next
    End Sub

    Private Sub bgJobItemCleanUp_Stop()
        ' CancelAsync only sets CancellationPending, which the loop in DoWork checks; it does not
        ' wait for the worker to stop.
        If bgJobItemCleanUp.IsBusy Then bgJobItemCleanUp.CancelAsync()
    End Sub

    Private Sub BarcodeScannerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BarcodeScannerToolStripMenuItem.Click
        Dim frmScanner As New frmSerialPortConfiguration
        frmScanner.ShowDialog()
    End Sub

    Private Sub ChangeToUserModeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeToUserModeToolStripMenuItem.Click
        ' Written to the Mode setting before the restart, so the choice outlasts this process.
        g_strMode = "User"
        clsAppconfigSettings.WriteSetting("Mode", g_strMode)
        ' DoEvents lets pending messages run before Restart closes the application and starts a
        ' new instance.
        Application.DoEvents()
        Application.Restart()
    End Sub

    Private Sub ConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurationToolStripMenuItem.Click
        Dim frmEmail As New frmEmailConfiguration
        frmEmail.ShowDialog()
    End Sub

    Private Sub TestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestToolStripMenuItem.Click
        frmEmailConfiguration.SendTestEmail()
    End Sub

    Private Sub EnablePickingWarningToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnablePickingWarningToolStripMenuItem.Click
        Dim frmPicking As New frmSetPickingMachine
        frmPicking.ShowDialog()
        ' Applies whatever g_strPickingMachine holds after the dialog closes, turning the warning
        ' on or off without a restart.
        SetPickingWarning()
    End Sub

    Private Sub MyobConnectionSettingToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyobConnectionSettingToolStripMenuItem1.Click
        Dim frmMYOB As New frmMYOBConnectionSetup
        frmMYOB.ShowDialog()
    End Sub

    Private Sub DeleteInactiveInventoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteInactiveInventoryToolStripMenuItem.Click
        Dim frmDelete As New frmDeleteInactiveInventory
        frmDelete.ShowDialog()
    End Sub

    Private Sub CardFileFromMYOBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CardFileFromMYOBToolStripMenuItem.Click
        ' This item opens the form as a modal dialog, while the side bar's Import Data item shows
        ' the same form type in the panel.
        Dim frmImport As New frmImportDataValidation
        frmImport.ShowDialog()
    End Sub

    Private Sub ImportCustomerPriceListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportCustomerPriceListToolStripMenuItem.Click
        Dim frmImport As New frmImportSupplierPriceList
        frmImport.ShowDialog()
    End Sub

    ''' <summary>
    ''' Asks for each label file read at start in turn; a cancelled one keeps its file.
    ''' </summary>
    Private Sub LabelConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelConfigurationToolStripMenuItem.Click
        Dim objLabel As New mdlGeneralBartender
        objLabel.AskLabelPath("Select Product Label 1", g_strItemLabelType1, "ItemLabelType1")
        objLabel.AskLabelPath("Select Product Label 2", g_strItemLabelType2, "ItemLabelType2")
        objLabel.AskLabelPath("Select Stock Label 1", g_strInventoryLabelType1, "InventoryLabelType1")
        objLabel.AskLabelPath("Select Stock Label 2", g_strInventoryLabelType2, "InventoryLabelType2")
        objLabel.AskLabelPath("Select Serial Label", g_strSerialLabelType1, "SerialLabelType1")
    End Sub

End Class
