Imports System.Configuration

Partial Public Class frmDataTransfer

    Private Sub PopulateComboBoxes()
        Try
            PopulateSite()
        Catch ex As Exception
            MessageBox.Show("Error PopulateComboBoxes " & ex.Message)
        End Try
    End Sub

    Private Sub PopulateSite()
        Try
            Dim dsTemp As DataSet = clsDatabaseFunctions.SiteGetDataset("")
            cbSite.DataSource = dsTemp
            cbSite.ValueMember = "SiteID"
            cbSite.DisplayMember = "SiteName"
            cbSite.DataBind()
        Catch ex As Exception
            MessageBox.Show("Error Populating PopulateSite :" & ex.Message)
        End Try
    End Sub

    Private Sub cbSite_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cbSite.InitializeLayout
        ' Columns are hidden by position, so this depends on the dataset keeping the ID as column
        ' 0.
        cbSite.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cbSite.DisplayLayout.Bands(0).Columns(1).Width = 200
    End Sub

    Private Sub cbSite_ValueChanged(sender As Object, e As System.EventArgs) Handles cbSite.ValueChanged
        PopulateLocation(cbSite.Value)
        ' Cleared after reloading so a location from the previously chosen site isn't kept.
        cbLocation.Value = ""
    End Sub

    Private Sub PopulateLocation(ByVal intSiteID As Long)
        Try
            Dim dsTemp As DataSet = clsDatabaseFunctions.LocationGetDatasetBySiteID(intSiteID, True)
            cbLocation.DataSource = dsTemp
            cbLocation.ValueMember = "LocationID"
            cbLocation.DisplayMember = "LocationName"
            cbLocation.DataBind()
        Catch ex As Exception
            MessageBox.Show("Error Populating PopulateLocation :" & ex.Message)
        End Try
    End Sub

    Private Sub cbLocation_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cbLocation.InitializeLayout
        cbLocation.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cbLocation.DisplayLayout.Bands(0).Columns(1).Width = 200
        ' Column 2 is hidden as well, leaving only the name visible.
        cbLocation.DisplayLayout.Bands(0).Columns(2).Hidden = True
    End Sub

    Private Sub btnRecalculate_Click(sender As System.Object, e As System.EventArgs) Handles btnRecalculate.Click

    End Sub

    Private Sub btnPreview_Click(sender As System.Object, e As System.EventArgs) Handles btnPreview.Click
        'show form with the listing
        Try
            ApplicationVariables.gItemNo = txtItemNo.Text
            ' The preview form reads the selection from these shared values. They are cleared
            ' after it closes, except gItemNo.
            ApplicationVariables.gSiteID = cbSite.Value
            ApplicationVariables.gSiteName = cbSite.Text
            ApplicationVariables.gLocationID = cbLocation.Value
            ApplicationVariables.gLocationName = cbLocation.Text
            Dim frm As New frmPreviewTransfer()
            frm.ShowDialog()

            ApplicationVariables.gSiteID = 0
            ApplicationVariables.gSiteName = ""
            ApplicationVariables.gLocationID = 0
            ApplicationVariables.gLocationName = ""
        Catch ex As Exception
            MessageBox.Show("btnPreview_Click " & ex.Message)
        End Try
    End Sub

    Private Sub frmDataTransfer_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The timer is stopped before disconnecting so a tick can't query a closed connection.
        checkSyncTimer.Stop()
        x_rapi.Disconnect()
    End Sub

    Private Sub frmDataTransfer_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        x_Activesync = x_rapi.ActiveSync
        PopulateComboBoxes()
        lblWait.Visible = False
        'check connection
        CheckConnection()
        '' setup the timer
        checkSyncTimer.Interval = 3000
        ' Polls the connection every 3 seconds.
        checkSyncTimer.Start()
    End Sub

    Private Sub CheckConnection()
        Try

            If x_rapi.Connected Then
                gbFilters.Enabled = True
                lblDeviceConnected.Enabled = True
                lblFilters.Enabled = True
            Else
                lblDeviceConnected.Enabled = False
                lblFilters.Enabled = False
                gbFilters.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show("Error: CheckConnection " & ex.Message)
        End Try
    End Sub

    Private Sub checkSyncTimer_Tick(sender As System.Object, e As System.EventArgs) Handles checkSyncTimer.Tick
        Try
            'when the timer fires up
            checkSyncTimer.Stop()
            ' All three states run the same check. Any other state does nothing, but the timer
            ' still restarts. An exception escaping here leaves the timer stopped.
            If synchronised = connStatus.Connected Then
                CheckConnection()
            ElseIf synchronised = connStatus.NewConnection Then
                CheckConnection()
            ElseIf synchronised = connStatus.JustDisconnected Then
                CheckConnection()
            End If
            checkSyncTimer.Start()
        Catch exp As Exception
            MsgBox(exp.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Steps run in a fixed order: pull device data to the desktop, update received quantities,
    ''' push data back to the device, then offer the MYOB exports. Any exception is only logged, not
    ''' shown, and Finally restores the cursor and restarts the connection check.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(sender As System.Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Dim strGCSID As String = ""
        Dim Msg As String = ""
        Dim blnAllDataTransferedToMyob As Boolean = True
        Dim blnDownloadItemList As Boolean = False
        Dim dlgResult As DialogResult
        Dim dsItem As DataSet

        Try
            gintLoop = ConfigurationManager.AppSettings("DownloadLoop")
            gintDelay = ConfigurationManager.AppSettings("Delay")
            ' With no site chosen nothing runs, including the MYOB exports.
            If String.IsNullOrEmpty(cbSite.Value) Then
                MessageBox.Show("You need to select a site to download.", "Invalid Selection", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Else

                Select Case e.Item.Text
                    Case "Synch"
                        Cursor.Current = Cursors.WaitCursor
                        Application.DoEvents()
                        ' Stopped so a tick can't run CheckConnection while the sync is in
                        ' progress.
                        checkSyncTimer.Stop()
                        If x_rapi.Connected Then
                            lblWait.Visible = True
                            lblWait.Text = "Please wait..."

                            ' Progress is fixed at 10, 50 and 100 around the two sync calls rather
                            ' than measured.
                            ProgressBar1.Value = 10

                            'Transfer all data to Desktop
                            blnAllDataTransferedToMyob = clsGeneralMethods.SynchFromMobileDeviceData(cbLocation.Value)
                            ProgressBar1.Value = 50
                            Application.DoEvents()

                            ' Received quantities and the push back to the device happen only when
                            ' the pull from the device returned True.
                            If blnAllDataTransferedToMyob Then 'If all data were correct then

                                If chkDownloadItemList.Checked Then
                                    blnDownloadItemList = True
                                Else
                                    blnDownloadItemList = False
                                End If

                                ' Runs after device data has been pulled in and before data is
                                ' sent back to the device.
                                clsDbiPurchaseOrderItem.UpdateReceivedQuantity()

                                'Transfer all data to PDA

                                clsGeneralMethods.SynchToMobileDeviceData(blnDownloadItemList, txtItemNo.Text, cbSite.Value, cbLocation.Value)
                                ProgressBar1.Value = 100

                                lblWait.Visible = True
                                lblWait.Text = "Synch completed."
                                Application.DoEvents()

                            Else
                                MessageBox.Show("Error transferring data")
                            End If

                            ' A missing MYOBEnable setting is written as "False" so later reads
                            ' find a value. A stored value that doesn't convert to Boolean throws
                            ' into the logging Catch.
                            If String.IsNullOrEmpty(clsAppconfigSettings.ReadSetting("MYOBEnable")) Then
                                clsAppconfigSettings.WriteSetting("MYOBEnable", "False")

                                ApplicationVariables.g_blnMyobEnable = False
                            Else
                                ApplicationVariables.g_blnMyobEnable = clsAppconfigSettings.ReadSetting("MYOBEnable")
                            End If
                            If ApplicationVariables.g_blnMyobEnable Then
                                ' If there is information to export to MYOB

                                If clsDbiRemoveItem.CheckDataToSentToMYOB() Then

                                    'Asks if information will be transfer to MYOB 
                                    dlgResult = MessageBox.Show("Do you want to create invoices in MYOB?", "Export To MYOB", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                                    If dlgResult = Windows.Forms.DialogResult.Yes Then

                                        ' Importing data to MYOB
                                        dsItem = clsDbiRemoveItem.GetCustomers()
                                        Dim i As Integer
                                        Dim strItemIDs As String
                                        For i = 0 To dsItem.Tables(0).Rows.Count - 1
                                            strItemIDs = dsItem.Tables(0).Rows(i).Item("RemoveItemCustomer")
                                            ' Each customer row opens its own modal form, so the
                                            ' loop waits for each one to close.
                                            Dim frmSynch As New frmMYOBSynch("Invoice", DateAndTime.Now, "", strItemIDs, True) ' True indicates transfer from Mobile device
                                            frmSynch.ShowDialog()
                                            Application.DoEvents()
                                            System.Threading.Thread.Sleep(100)

                                            'Set flag on RemoveItem table after transfer it the MYOB
                                            clsDbiRemoveItem.ClearScannedItems(strItemIDs)

                                        Next
                                    End If
                                End If

                                If clsDbiReceivedItem.CheckDataToSentToMYOB Then

                                    Dim datDateFrom As Date = DateAndTime.Now
                                    ' The purchase-order start time is 15 minutes before the
                                    ' click, e.g. a click at 10:30 passes 10:15.
                                    Dim datStartDate As Date = datDateFrom.AddMinutes(-15)

                                    'Asks if information will be transfer to MYOB 
                                    dlgResult = MessageBox.Show("Do you want to import received items to MYOB?", "Export To MYOB", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                    If dlgResult = Windows.Forms.DialogResult.Yes Then
                                        ' Importing data to MYOB
                                        Dim dsPurchaseOrder As DataSet = clsDbiReceivedItem.GetDataSetToMYOB()
                                        Dim i As Integer
                                        Dim lngPurchaseOrderID As Long
                                        Dim strPONumber As String
                                        For i = 0 To dsPurchaseOrder.Tables(0).Rows.Count - 1
                                            lngPurchaseOrderID = dsPurchaseOrder.Tables(0).Rows(i).Item("PurchaseOrderID")
                                            strPONumber = clsDbiPurchaseOrder.GetPurchaseOrderNumberByID(lngPurchaseOrderID)
                                            Dim frmSynch As New frmMYOBSynch("Purchase Order", datStartDate, strPONumber, "", False) ' False means for export
                                            frmSynch.ShowDialog()
                                            Application.DoEvents()
                                            System.Threading.Thread.Sleep(100)
                                        Next
                                    End If

                                End If
                            End If

                            ' Runs after every sync with a connected device, whether or not the
                            ' transfer succeeded.
                            clsDbiLot.CleanDuplicates()

                        Else
                            MessageBox.Show("You have no device connected")
                        End If
                End Select
            End If

        Catch ex As Exception
            clsDbxLoggingError.Insert(DateAndTime.Now, ex.Message, "frmDataTransfer : UltraExplorerBar1_ItemClick", ApplicationVariables.g_strMachine)
        Finally
            Cursor.Current = Cursors.Default
            checkSyncTimer.Start()
        End Try
    End Sub
End Class
