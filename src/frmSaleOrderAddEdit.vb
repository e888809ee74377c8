Imports CyrofenInventoryBusinessFramework
Imports CyrofenInventoryBusinessFramework.clsDatabaseFunctions

''' <summary>
''' Add/edit screen for one sale order. ApplicationVariables.gSaleOrderID above 0 means an existing
''' order is being edited; 0 means a new one. When enabled, a BackgroundWorker reads scanned item
''' numbers from the serial port.
''' </summary>
Public Class frmSaleOrderAddEdit
    Dim cls As New clsSerialComm
    Private WithEvents BackgroundWorker1 As New ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Starts one scanner read, only when the IsScannerAvailable setting is true. RunWorkerAsync
    ''' throws if the worker is still busy; the Try catches that and shows it.
    ''' </summary>
    Private Sub CallSerialMonitor()
        If CBool(clsAppconfigSettings.ReadSetting("IsScannerAvailable")) Then
            Try
                Application.DoEvents()
                BackgroundWorker1.WorkerSupportsCancellation = True
                BackgroundWorker1.RunWorkerAsync()
            Catch ex As Exception
                MsgBox("CallSerialMonitor : " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub StopThread()
        BackgroundWorker1.CancelAsync()
        BackgroundWorker1.Dispose()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object,
ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim worker As System.ComponentModel.BackgroundWorker = sender
        ' Runs on a worker thread, so it must not touch controls. The string read here arrives as
        ' e.Result in RunWorkerCompleted.
        e.Result = WaitForSerialData(e.Argument, worker, e)
    End Sub

    ''' <summary>
    ''' Handles one scan per run, then starts the next read. UI work is done here rather than in
    ''' DoWork.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object,
        ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        '  Multithreading - done working

        If Not (e.Error Is Nothing) Then
            MsgBox(e.Error.Message)
        Else
            ' Error and Cancelled are checked before e.Result is read, because reading Result
            ' after an error or cancellation throws.
            If e.Cancelled Then
                cls.CloseCommPort()
            Else
                Dim ds As DataSet
                Dim dsSO As DataSet

                Dim lngItemID As Long
                Dim lngSaleOrderID As Long
                Dim strItemNo As String = e.Result
                Dim dsSaleOrderItemIDtoEdit As DataSet
                Dim intSaleOrderItemID As Long
                Dim intSaleOrderItemQty As Integer

                ' The scanned text is looked up as an item number, and the order is looked up by
                ' the number in the text box. An unknown item or an unsaved order leaves its ID at
                ' 0, so nothing is written.
                ds = clsDatabaseFunctions.ItemGetDatasetByItemNo(strItemNo, False)
                If ds.Tables(0).Rows.Count > 0 Then lngItemID = CLng(ds.Tables(0).Rows(0).Item("ItemID"))
                dsSO = clsDatabaseFunctions.SaleOrderGetDatasetBySaleOrderNo(txtSaleOrderNo.Text)
                If dsSO.Tables(0).Rows.Count > 0 Then lngSaleOrderID = CLng(dsSO.Tables(0).Rows(0).Item("SaleOrderID"))
                Dim dblSalePrice As Double
                If lngItemID <> 0 And lngSaleOrderID <> 0 Then
                    dsSaleOrderItemIDtoEdit = clsDatabaseFunctions.SaleOrderItemGetDatasetBySaleOrderIDAndItemID(lngSaleOrderID, lngItemID)
                    ' A line already holding this item has its quantity raised by one, for example
                    ' 3 to 4. Otherwise a new line is added with quantity 1 at ItemSalePrice, or 0
                    ' when the item has no price row.
                    If dsSaleOrderItemIDtoEdit.Tables(0).Rows.Count > 0 Then
                        intSaleOrderItemID = CLng(dsSaleOrderItemIDtoEdit.Tables(0).Rows(0).Item("SaleOrderItemID"))
                        intSaleOrderItemQty = CInt(dsSaleOrderItemIDtoEdit.Tables(0).Rows(0).Item("SaleOrderItemQty"))
                        clsDatabaseFunctions.SaleOrderItemQtyUpdate(intSaleOrderItemID, intSaleOrderItemQty + 1)
                    Else
                        Dim ds1 As DataSet = clsDatabaseFunctions.ItemPriceGetDatasetByItemID(lngItemID)
                        If ds1.Tables(0).Rows.Count > 0 Then dblSalePrice = CDbl(ds1.Tables(0).Rows(0).Item("ItemSalePrice"))
                        SaleOrderItemInsert(lngSaleOrderID, lngItemID, 1, dblSalePrice, 0)
                    End If
                End If

                ' The grid reloads for ApplicationVariables.gSaleOrderID, not for lngSaleOrderID.
                If lngSaleOrderID <> 0 Then
                    PopulateItemGrid()
                End If

                ' The read restarts only when something was read, so an empty result stops
                ' scanning on this form. The worker is no longer busy inside this handler, which
                ' lets CallSerialMonitor start it again.
                If Not String.IsNullOrEmpty(CType(e.Result, String)) Then
                    ' Restart background Worker
                    BackgroundWorker1.CancelAsync()

                    CallSerialMonitor()
                End If
            End If
        End If
    End Sub

    '   Method executed in a BackgroundWorker during a thread
    Function WaitForSerialData(ByVal strRFiDData As String,
    ByVal Worker As System.ComponentModel.BackgroundWorker,
    ByVal e As System.ComponentModel.DoWorkEventArgs) As String

        ' Blocks until MonitorSerialPort returns; that string becomes the scan result.
        Dim strResultData As String = ""

        ' Monitor the Serial Port
        strResultData = cls.MonitorSerialPort()

        Return strResultData
    End Function


    ''' <summary>
    ''' Closes the port on every way out of the form, not only through the Exit items.
    ''' </summary>
    Private Sub frmSaleOrderAddEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        cls.CloseCommPort()
    End Sub

    Private Sub frmSaleOrderAddEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A new order starts blank, but the scanner is started in both cases.
        If ApplicationVariables.gSaleOrderID > 0 Then
            PopulateForm()
            PopulateItemGrid()
        End If

        CallSerialMonitor()
    End Sub

    Public Sub PopulateForm()
        ' Any failure shows a message, and fields not yet filled keep their previous values.
        Try
            Dim ds As DataSet = clsDatabaseFunctions.SaleOrderGetDatasetBySaleOrderID(ApplicationVariables.gSaleOrderID)

            If ds.Tables(0).Rows.Count > 0 Then
                txtSaleOrderNo.Text = ds.Tables(0).Rows(0).Item("SaleOrderNo")

                ' The order stores a company ID but the form shows only the name. On save the name
                ' is turned back into an ID by GetCustomerID.
                Dim lngCompanyID = CLng(ds.Tables(0).Rows(0).Item("iCustomerCompanyID"))

                Dim dsCompany As DataSet = xCompaniesGetDatasetByCompanyID(lngCompanyID)

                If dsCompany.Tables(0).Rows.Count > 0 Then
                    txtCustomer.Text = dsCompany.Tables(0).Rows(0).Item("CompanyName")
                End If

                cmbSaleOrderDate.Value = ds.Tables(0).Rows(0).Item("SaleOrderDate")
                txtDeliveryNote.Text = ds.Tables(0).Rows(0).Item("SaleOrderDeliveryNote")
                txtGeneralNote.Text = ds.Tables(0).Rows(0).Item("SaleOrderGeneralNote")

                chkInactive.Checked = CBool(ds.Tables(0).Rows(0).Item("SaleOrderIsInactive"))
            End If
        Catch ex As Exception
            MsgBox("PopulateForm " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The chosen customer comes back through ApplicationVariables.gCustomerID, and only its name is
    ''' kept here.
    ''' </summary>
    Private Sub btnCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomer.Click
        Dim frmCustomerSelect As New frmCustomerSelect
        frmCustomerSelect.ShowDialog()

        If ApplicationVariables.gCustomerID > 0 Then
            Dim dsCompany As DataSet = xCompaniesGetDatasetByCompanyID(ApplicationVariables.gCustomerID)

            If dsCompany.Tables(0).Rows.Count > 0 Then
                txtCustomer.Text = dsCompany.Tables(0).Rows(0).Item("CompanyName")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns 0 when no company has this name or the lookup throws; callers treat only values
    ''' above 0 as found. With duplicate names, the first row's first column is used.
    ''' </summary>
    Private Function GetCustomerID(ByVal strCustomer As String) As Long
        Try
            Dim ds As DataSet = xCompaniesGetDatasetByCompanyName(strCustomer)

            If ds.Tables(0).Rows.Count > 0 Then
                GetCustomerID = CLng(ds.Tables(0).Rows(0)(0))
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Dispatch uses the group and item Text, not the Key, so renaming a caption in the designer
    ''' silently disables that action. Both groups have their own "Exit".
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Dim group As String = e.Item.Group.Text

        Select Case group
            Case Is = "Sale Order"
                Dim subItem As String = e.Item.Text

                Select Case subItem
                    Case "Save"
                        ' A new order is inserted only when no order already uses this number and
                        ' the customer resolves.
                        If ApplicationVariables.gSaleOrderID = 0 Then
                            Try
                                Dim ds As DataSet = clsDatabaseFunctions.SaleOrderGetDatasetBySaleOrderNo(txtSaleOrderNo.Text)

                                If ds.Tables(0).Rows.Count = 0 Then
                                    Dim lngCustomerID As Long = GetCustomerID(txtCustomer.Text)

                                    If lngCustomerID > 0 Then
                                        clsDatabaseFunctions.SaleOrderInsert(txtSaleOrderNo.Text, CDate(cmbSaleOrderDate.Value), lngCustomerID, txtDeliveryNote.Text, txtGeneralNote.Text, chkIsClosed.Checked, chkInactive.Checked)
                                    Else
                                        MsgBox("Customer cannot be found!", vbExclamation, "Customer")
                                    End If
                                Else
                                    MsgBox("Please use a different sale order no.", vbExclamation, "Sale Order")
                                End If

                            Catch ex As Exception
                                MsgBox("Error inserting Sale Order: " & ex.Message)
                            End Try
                        Else
                            Try
                                Dim ds As DataSet = clsDatabaseFunctions.SaleOrderGetDatasetBySaleOrderNo(txtSaleOrderNo.Text)

                                ' When editing, the number may stay the same or change to one no
                                ' other order uses.
                                If ds.Tables(0).Rows.Count = 0 OrElse CLng(ds.Tables(0).Rows(0).Item("SaleOrderID")) = ApplicationVariables.gSaleOrderID Then
                                    Dim lngCustomerID As Long = GetCustomerID(txtCustomer.Text)

                                    If lngCustomerID > 0 Then
                                        clsDatabaseFunctions.SaleOrderUpdate(ApplicationVariables.gSaleOrderID, txtSaleOrderNo.Text, CDate(cmbSaleOrderDate.Value), txtDeliveryNote.Text, txtGeneralNote.Text, chkIsClosed.Checked, chkInactive.Checked, lngCustomerID)
                                    Else
                                        MsgBox("Customer cannot be found!", vbExclamation, "Customer")
                                    End If
                                Else
                                    MsgBox("Please use a different sale order no.", vbExclamation, "Sale Order")
                                End If
                            Catch ex As Exception
                                MsgBox("Error updating Sale Order: " & ex.Message)
                            End Try
                        End If

                    Case "Exit"
                        cls.CloseCommPort()
                        Me.Close()
                End Select

            Case Is = "Items"
                Dim subItem As String = e.Item.Text

                Select Case subItem
                    Case "Add"
                        ' frmItemSelect returns its pick through ApplicationVariables.gItemID. The
                        ' order must already be saved, because it is found by the number in the
                        ' text box; if it is not found, nothing happens and no message is shown.
                        Dim frmItemSelect As New frmItemSelect(Me)
                        frmItemSelect.ShowDialog()

                        Try
                            Dim dsSO As DataSet = clsDatabaseFunctions.SaleOrderGetDatasetBySaleOrderNo(txtSaleOrderNo.Text)

                            If dsSO.Tables(0).Rows.Count > 0 Then
                                ' This sets gSaleOrderID even for a newly inserted order, so later
                                ' saves on this form update that order rather than insert another.
                                ApplicationVariables.gSaleOrderID = CLng(dsSO.Tables(0).Rows(0).Item("SaleOrderID"))

                                ' Same rule as a scan: raise an existing line's quantity by one,
                                ' or add a new line with quantity 1.
                                If ApplicationVariables.gItemID <> 0 And ApplicationVariables.gSaleOrderID <> 0 Then
                                    Dim dsSaleOrderItemIDtoEdit As DataSet = clsDatabaseFunctions.SaleOrderItemGetDatasetBySaleOrderIDAndItemID(ApplicationVariables.gSaleOrderID, ApplicationVariables.gItemID)
                                    If dsSaleOrderItemIDtoEdit.Tables(0).Rows.Count > 0 Then
                                        Dim intSaleOrderItemID As Long = CLng(dsSaleOrderItemIDtoEdit.Tables(0).Rows(0).Item("SaleOrderItemID"))
                                        Dim intSaleOrderItemQty As Integer = CInt(dsSaleOrderItemIDtoEdit.Tables(0).Rows(0).Item("SaleOrderItemQty"))
                                        clsDatabaseFunctions.SaleOrderItemQtyUpdate(intSaleOrderItemID, intSaleOrderItemQty + 1)
                                    Else
                                        Dim dsItemPrice As DataSet = clsDatabaseFunctions.ItemPriceGetDatasetByItemID(ApplicationVariables.gItemID)
                                        Dim dblSalePrice As Double
                                        If dsItemPrice.Tables(0).Rows.Count > 0 Then dblSalePrice = CDbl(dsItemPrice.Tables(0).Rows(0).Item("ItemSalePrice"))
                                        clsDatabaseFunctions.SaleOrderItemInsert(ApplicationVariables.gSaleOrderID, ApplicationVariables.gItemID, 1, dblSalePrice, 0)
                                    End If
                                End If

                                If ApplicationVariables.gSaleOrderID <> 0 Then
                                    PopulateItemGrid()
                                End If

                            End If
                        Catch ex As Exception
                            MsgBox("Error inserting Sale Order Item: " & ex.Message)
                        End Try

                    Case "Edit"

                    Case "Delete"

                    Case "Exit"
                        cls.CloseCommPort()
                        Me.Close()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The tab captions differ from the group captions, and the groups are picked by index, so both
    ''' rely on the designer order of groups and tabs.
    ''' </summary>
    Private Sub UltraTabControl1_SelectedTabChanged(sender As Object, e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged
        Dim tab As String = UltraTabControl1.ActiveTab.Text
        Select Case tab
            Case Is = "Information"
                UltraExplorerBar1.Groups(0).Selected = True
            Case Is = "Items"
                UltraExplorerBar1.Groups(1).Selected = True
        End Select
    End Sub

    Private Sub UltraExplorerBar1_GroupClick(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles UltraExplorerBar1.GroupClick
        Dim group As String = e.Group.Text
        Select Case group
            Case Is = "Sale Order"
                UltraTabControl1.Tabs(0).Selected = True
            Case Is = "Items"
                UltraTabControl1.Tabs(1).Selected = True
        End Select
    End Sub

    ''' <summary>
    ''' Always loads lines for ApplicationVariables.gSaleOrderID, whatever order the caller looked
    ''' up.
    ''' </summary>
    Private Sub PopulateItemGrid()
        Dim ds As DataSet
        ds = clsDatabaseFunctions.SaleOrderItemGetDatasetBySaleOrderID(ApplicationVariables.gSaleOrderID)
        dg.DataSource = ds
    End Sub

    ''' <summary>
    ''' Columns are addressed by position, so this depends on the column order returned by
    ''' SaleOrderItemGetDatasetBySaleOrderID. A change in that order puts the captions on the wrong
    ''' data. "#0.00" shows 5 as 5.00 and 0.5 as 0.50.
    ''' </summary>
    Private Sub dg_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' Hide Columns
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(2).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(3).Header.Caption = "Item No"
        dg.DisplayLayout.Bands(0).Columns(3).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(4).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(5).Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns(5).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(6).Header.Caption = "Unit Price"
        dg.DisplayLayout.Bands(0).Columns(6).Format = "#0.00"
        dg.DisplayLayout.Bands(0).Columns(6).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(7).Header.Caption = "Qty"
        dg.DisplayLayout.Bands(0).Columns(7).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(8).Header.Caption = "Total Price"
        dg.DisplayLayout.Bands(0).Columns(8).Format = "#0.00"
        dg.DisplayLayout.Bands(0).Columns(8).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(9).Header.Caption = "Picked Qty"
        dg.DisplayLayout.Bands(0).Columns(9).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
    End Sub

End Class
