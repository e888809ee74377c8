''' <summary>
''' The parts of clsGeneralMethods that go outside the database: the purchase order PDF (Crystal
''' Reports) and the transfer to and from the handheld (SQL CE on the device, through
''' mdlPrimeworksInterface).
''' </summary>
Partial Public Class clsGeneralMethods

#Region "Purchase order PDF"

    ''' <summary>
    ''' Exports the purchase order gPurchaseOrderID as the PDF the order e-mail attaches:
    ''' C:\PDF\PO_No_&lt;gPurchaseOrderNumber&gt;.pdf, from the same report and data as the purchase
    ''' order preview. False, with the error shown and logged, when it cannot be written.
    ''' </summary>
    Public Shared Function ExportPOReportToDisk() As Boolean
        Try
            ' The same report file the preview picks for the registered company.
            Dim strReportFile As String = "\Reports\rptPurchaseOrder1.rpt"
            If clsDbxConfigurations.GetValue("Registered Company") = "Torrerio" Then strReportFile = "\Reports\rpt_SM_PurchaseOrder.rpt"

            Dim dsPurchaseOrder As New DataSet("dsReportPurchaseOrder")
            Dim strSQL As String = "SELECT iPurchaseOrderItem.PurchaseOrderItemID, iPurchaseOrderItem.PurchaseOrderID, iPurchaseOrderItem.PurchaseOrderItemQty, iPurchaseOrderItem.ItemID, " &
                "iPurchaseOrderItem.PurchaseOrderItemReceivedQty, iPurchaseOrder.PurchaseOrderNo, iPurchaseOrder.PurchaseOrderDateRequired, iPurchaseOrder.PurchaseOrderNote, " &
                "iPurchaseOrder.PurchaseOrderDatePlaced, iPurchaseOrder.iSupplierCompanyID, iPurchaseOrder.PurchaseOrderRequisitioner, iPurchaseOrder.PurchaseOrderConfirmingTo, " &
                "iPurchaseOrder.PurchaseOrderShipTo, iPurchaseOrder.PurchaseOrderShipvia, iPurchaseOrder.PurchaseOrderSupplierName, iPurchaseOrder.PurchaseOrderSupplierEmail, " &
                "iItem.ItemNo, iItem.ItemDescription, iItem.ItemSupplierPartNo, iItem.ItemCategoryNo, xCompanies.CompanyName, xAddresses.AddressLine1, xAddresses.AddressLine2, " &
                "xSuburbs.SuburbName, xPostcodes.PostcodeNumber, xStates.StateName, iItemPrice.ItemCost, iItemPrice.ItemPriceEffectiveDate, iItemPrice.ItemPriceEffective, " &
                "iPurchaseOrderItem.PurchaseOrderCost, iPurchaseOrderItem.PurchaseOrderItemComment " &
                "FROM iItemPrice INNER JOIN iItem INNER JOIN iPurchaseOrderItem INNER JOIN iPurchaseOrder ON iPurchaseOrderItem.PurchaseOrderID = iPurchaseOrder.PurchaseOrderID " &
                "ON iItem.ItemID = iPurchaseOrderItem.ItemID ON iItemPrice.ItemID = iItem.ItemID LEFT OUTER JOIN xAddresses INNER JOIN xCompanies ON xAddresses.CompanyID = xCompanies.CompanyID " &
                "INNER JOIN xPostcodes ON xAddresses.PostcodeID = xPostcodes.PostcodeID INNER JOIN xStates ON xAddresses.StateID = xStates.StateID " &
                "INNER JOIN xSuburbs ON xAddresses.SuburbID = xSuburbs.SuburbID ON iPurchaseOrder.iSupplierCompanyID = xCompanies.CompanyID " &
                "WHERE (iPurchaseOrderItem.PurchaseOrderID = @PurchaseOrderID) AND (iItemPrice.ItemPriceEffective = 1)"
            Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
                Using cmdSelect As New SqlClient.SqlCommand(strSQL, cnConnection)
                    cmdSelect.Parameters.AddWithValue("@PurchaseOrderID", gPurchaseOrderID)
                    Using adpPurchaseOrder As New SqlClient.SqlDataAdapter(cmdSelect)
                        adpPurchaseOrder.Fill(dsPurchaseOrder, "DataTable1")
                    End Using
                End Using
            End Using

            ' Forward slashes: under MONO_IOMAP the file calls map backslashes, CreateDirectory does not.
            IO.Directory.CreateDirectory("C:/PDF")
            Using crReportDocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                crReportDocument.Load(Application.StartupPath & strReportFile)
                crReportDocument.SetDataSource(dsPurchaseOrder.Tables(0))
                Dim crDiskFileDestinationOptions As New CrystalDecisions.Shared.DiskFileDestinationOptions
                crDiskFileDestinationOptions.DiskFileName = "C:\PDF\PO_No_" & gPurchaseOrderNumber & ".pdf"
                With crReportDocument.ExportOptions
                    .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                    .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                    .DestinationOptions = crDiskFileDestinationOptions
                    .FormatOptions = New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                End With
                crReportDocument.Export()
            End Using
            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "clsGeneralMethods.ExportPOReportToDisk", g_strMachine)
            MessageBox.Show("The purchase order could not be saved as PDF: " & ex.Message, "Purchase Order", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#Region "Handheld"

    ' The handheld's SQL CE database, which the handheld program shares with this one:
    '   Item          (to the device)   ItemID, ItemNo, ItemDescription, ItemBarcodeNo, ItemTrackedBySerialNumber,
    '                                   ItemTrackedByPallet, ItemTrackedByLot, ItemTrackedByDateCode
    '   Inventory     (to the device)   InventoryItemTrackingID, InventoryID, ItemID, ItemNo, ItemDescription, SerialNumber,
    '                                   PalletDescription, LotDescription, DateCode, Quantity, LocationID, LocationName
    '   RemoveItem    (from the device) DeviceRowID, InventoryItemTrackingID, RemoveItemQuantity, RemoveItemDate, RemoveItemCustomer
    '   ReceivedItem  (from the device) DeviceRowID, PurchaseOrderItemID, ItemID, ReceivedQuantity, ReceivedDate, SerialNumber, DateCode
    ' Its connection string is the appSetting "DeviceDatabase" ("Data Source=<file on the device>").
    Private Const m_strDeviceDatabase As String = "Data Source=\My Documents\CyrofenInventory.sdf"
    Private Const m_strDeviceMachine As String = "Mobile"

    ''' <summary>
    ''' Sends the stock of the site (only the location's when one is chosen, only items whose number
    ''' starts with strItemNo when it is given) to the handheld, replacing what it held, and with
    ''' blnDownloadItemList the list of active items too.
    ''' </summary>
    Public Shared Sub SynchToMobileDeviceData(ByVal blnDownloadItemList As Boolean, ByVal strItemNo As String, ByVal objSiteID As Object, ByVal objLocationID As Object)
        Dim strDevice As String = DeviceConnectionString()
        If Not FindDeviceDatabase(strDevice) Then Exit Sub

        ' Only numbers go into the text of these queries (the device copy takes no parameters).
        Dim strSQL As String = "SELECT iInventoryItemTracking.InventoryItemTrackingID, iInventory.InventoryID, iItem.ItemID, iItem.ItemNo, iItem.ItemDescription, " &
            "iInventoryItemTracking.SerialNumber, iPallet.PalletDescription, iLot.LotDescription, iInventoryItemTracking.DateCode, iInventoryItemTracking.Quantity, " &
            "iLocation.LocationID, iLocation.LocationName FROM iInventoryItemTracking INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID " &
            "INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID " &
            "LEFT OUTER JOIN iPallet ON iInventoryItemTracking.PalletID = iPallet.PalletID LEFT OUTER JOIN iLot ON iInventoryItemTracking.LotID = iLot.LotID " &
            "WHERE (iInventoryItemTracking.Quantity > 0) AND (iLocation.SiteID = " & ToID(objSiteID) & ")"
        If ToID(objLocationID) > 0 Then strSQL &= " AND (iInventory.LocationID = " & ToID(objLocationID) & ")"
        If Not String.IsNullOrEmpty(strItemNo) Then
            Dim lstItemIDs As New List(Of String)
            lstItemIDs.Add("0")
            Dim dsItems As New DataSet
            Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
                Using cmdSelect As New SqlClient.SqlCommand("SELECT ItemID FROM iItem WHERE (ItemNo LIKE @ItemNo)", cnConnection)
                    cmdSelect.Parameters.AddWithValue("@ItemNo", strItemNo & "%")
                    Using adpItems As New SqlClient.SqlDataAdapter(cmdSelect)
                        adpItems.Fill(dsItems)
                    End Using
                End Using
            End Using
            For Each drItem As DataRow In dsItems.Tables(0).Rows
                lstItemIDs.Add(CLng(drItem("ItemID")).ToString)
            Next
            strSQL &= " AND (iItem.ItemID IN (" & String.Join(", ", lstItemIDs.ToArray) & "))"
        End If

        SQLCEExecuteNonQuery(strDevice, "DELETE FROM Inventory")
        FillDeviceDatabase(gConnectionString, strDevice, "Inventory", strSQL)
        If blnDownloadItemList Then
            SQLCEExecuteNonQuery(strDevice, "DELETE FROM Item")
            FillDeviceDatabase(gConnectionString, strDevice, "Item", "SELECT ItemID, ItemNo, ItemDescription, ItemBarcodeNo, ItemTrackedBySerialNumber, ItemTrackedByPallet, " &
                               "ItemTrackedByLot, ItemTrackedByDateCode FROM iItem WHERE (ItemIsInactive = 0) OR (ItemIsInactive IS NULL)")
        End If
    End Sub

    ''' <summary>
    ''' Takes in what was done on the handheld: items taken out of stock (stock lowered, removal
    ''' logged, and staged for the MYOB invoice of their customer) and items received (into the
    ''' stock of location objLocationID, and against their purchase order line). Each row taken in
    ''' is deleted on the handheld. True when every row was taken in.
    ''' </summary>
    Public Shared Function SynchFromMobileDeviceData(ByVal objLocationID As Object) As Boolean
        Dim strDevice As String = DeviceConnectionString()
        If Not FindDeviceDatabase(strDevice) Then Return False
        Dim blnAllTransferred As Boolean = True
        Dim cnDevice As Primeworks.DesktopSqlCe.SqlCeConnection = openSqlCeConnection(strDevice)
        Try
            Dim dsRemove As DataSet = readTable(cnDevice, "RemoveItem")
            Dim dsReceive As DataSet = readTable(cnDevice, "ReceivedItem")
            If Not dsRemove.Tables.Contains("RemoveItem") OrElse Not dsReceive.Tables.Contains("ReceivedItem") Then Return False
            For Each drRemove As DataRow In dsRemove.Tables("RemoveItem").Rows
                If RemoveDeviceItem(drRemove) Then
                    executeNonQuery(cnDevice, "DELETE FROM RemoveItem WHERE DeviceRowID = '" & CType(drRemove("DeviceRowID"), Guid).ToString & "'")
                Else
                    blnAllTransferred = False
                End If
            Next
            For Each drReceive As DataRow In dsReceive.Tables("ReceivedItem").Rows
                If ReceiveDeviceItem(drReceive, ToID(objLocationID)) Then
                    executeNonQuery(cnDevice, "DELETE FROM ReceivedItem WHERE DeviceRowID = '" & CType(drReceive("DeviceRowID"), Guid).ToString & "'")
                Else
                    blnAllTransferred = False
                End If
            Next
        Finally
            closeSqlCeConnection(cnDevice)
        End Try
        Return blnAllTransferred
    End Function

    ''' <summary>
    ''' One removal from the handheld: the tracking row and the stock record go down by the
    ''' quantity, the removal is logged (iInventoryRemove) and staged for the customer's invoice
    ''' (iRemoveItem, machine "Mobile"). False when the tracking row is unknown or it fails.
    ''' </summary>
    Private Shared Function RemoveDeviceItem(ByVal drRemove As DataRow) As Boolean
        Try
            Dim lngTrackingID As Long = CLng(drRemove("InventoryItemTrackingID"))
            Dim intQuantity As Integer = CInt(drRemove("RemoveItemQuantity"))
            Dim dtRemoveDate As Date = If(drRemove("RemoveItemDate") Is DBNull.Value, Now, CDate(drRemove("RemoveItemDate")))
            Dim strCustomer As String = drRemove("RemoveItemCustomer").ToString
            Dim dtTracking As New DataTable
            Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
                Using cmdSelect As New SqlClient.SqlCommand("SELECT iInventoryItemTracking.InventoryID, iInventoryItemTracking.Quantity, iInventoryItemTracking.SerialNumber, " &
                        "iPallet.PalletDescription, iLot.LotDescription, iLocation.LocationName, iSite.SiteName FROM iInventoryItemTracking " &
                        "INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN iLocation ON iInventory.LocationID = iLocation.LocationID " &
                        "LEFT OUTER JOIN iSite ON iLocation.SiteID = iSite.SiteID LEFT OUTER JOIN iPallet ON iInventoryItemTracking.PalletID = iPallet.PalletID " &
                        "LEFT OUTER JOIN iLot ON iInventoryItemTracking.LotID = iLot.LotID WHERE (iInventoryItemTracking.InventoryItemTrackingID = @InventoryItemTrackingID)", cnConnection)
                    cmdSelect.Parameters.AddWithValue("@InventoryItemTrackingID", lngTrackingID)
                    Using adpTracking As New SqlClient.SqlDataAdapter(cmdSelect)
                        adpTracking.Fill(dtTracking)
                    End Using
                End Using
            End Using
            If dtTracking.Rows.Count = 0 Then Return False
            Dim drTracking As DataRow = dtTracking.Rows(0)
            Dim lngInventoryID As Long = CLng(drTracking("InventoryID"))
            Dim intOnHand As Integer = If(drTracking("Quantity") Is DBNull.Value, 0, CInt(drTracking("Quantity")))

            If Not UpdateInventoryItemTrackingQty(lngTrackingID, intOnHand - intQuantity) Then Return False
            UpdateInventoryTotalQty(lngInventoryID, GetInventoryTotalQty(lngInventoryID))
            clsDbiInventoryRemove.Insert(dtRemoveDate, m_strDeviceMachine, lngTrackingID, intQuantity, strCustomer, "", drTracking("SiteName").ToString,
                                         drTracking("LocationName").ToString, "", "Removed on the handheld.")
            clsDbiRemoveItem.Insert(dtRemoveDate, lngInventoryID, intQuantity, drTracking("PalletDescription").ToString, drTracking("LotDescription").ToString,
                                    drTracking("SerialNumber").ToString, m_strDeviceMachine, True, "", strCustomer)
            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "clsGeneralMethods.SynchFromMobileDeviceData", g_strMachine)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' One receipt from the handheld: into the item's stock record at the location (made when the
    ''' item has none there), and against its purchase order line when it has one. False with no
    ''' location, when the stock cannot take it, or when it fails.
    ''' </summary>
    Private Shared Function ReceiveDeviceItem(ByVal drReceive As DataRow, ByVal lngLocationID As Long) As Boolean
        If lngLocationID = 0 Then Return False
        Try
            Dim lngItemID As Long = CLng(drReceive("ItemID"))
            Dim intQuantity As Integer = CInt(drReceive("ReceivedQuantity"))
            Dim objInventoryID As Object
            Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
                cnConnection.Open()
                Using cmdSelect As New SqlClient.SqlCommand("SELECT InventoryID FROM iInventory WHERE (ItemID = @ItemID) AND (LocationID = @LocationID)", cnConnection)
                    cmdSelect.Parameters.AddWithValue("@ItemID", lngItemID)
                    cmdSelect.Parameters.AddWithValue("@LocationID", lngLocationID)
                    objInventoryID = cmdSelect.ExecuteScalar()
                End Using
                If objInventoryID Is Nothing OrElse objInventoryID Is DBNull.Value Then
                    Using cmdInsert As New SqlClient.SqlCommand("INSERT INTO iInventory (InventoryMinStockQty, InventoryMaxStockQty, InventoryReorderStockQty, InventoryPackedQty, ItemID, " &
                                                                "InventoryItemTrackingSelect, InventoryInStockQty, LocationID, InventoryIsActive) VALUES (0, 0, 0, 0, @ItemID, 0, 0, @LocationID, 1)", cnConnection)
                        cmdInsert.Parameters.AddWithValue("@ItemID", lngItemID)
                        cmdInsert.Parameters.AddWithValue("@LocationID", lngLocationID)
                        cmdInsert.ExecuteNonQuery()
                    End Using
                    Using cmdIdentity As New SqlClient.SqlCommand("SELECT @@Identity", cnConnection)
                        objInventoryID = cmdIdentity.ExecuteScalar()
                    End Using
                End If
                cnConnection.Close()
            End Using
            Dim lngInventoryID As Long = CLng(objInventoryID)

            Dim blnSerialNumber, blnPallet, blnLot, blnDateCode As Boolean
            SetItemTrackedBy(lngItemID, blnSerialNumber, blnPallet, blnLot, blnDateCode)
            Dim lngTrackingID As Long = InsertInventoryItemTracking(lngInventoryID, blnSerialNumber, blnPallet, blnLot, blnDateCode, drReceive("SerialNumber").ToString, 1, 1,
                                                                    drReceive("DateCode").ToString, intQuantity, 0)
            If lngTrackingID = 0 Then Return False
            If drReceive("PurchaseOrderItemID") IsNot DBNull.Value Then
                Dim dtReceived As Date = If(drReceive("ReceivedDate") Is DBNull.Value, Now, CDate(drReceive("ReceivedDate")))
                clsDbiReceivedItem.Insert(CDec(drReceive("PurchaseOrderItemID")), intQuantity, dtReceived, False, lngInventoryID, False)
                ' Logged under the order's number and supplier as frmReceivedByPO logs a receipt: the
                ' order's received quantity is counted from this log.
                For Each drOrder As DataRow In SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, "SELECT iPurchaseOrder.PurchaseOrderNo, iPurchaseOrder.PurchaseOrderSupplierName " &
                        "FROM iPurchaseOrder INNER JOIN iPurchaseOrderItem ON iPurchaseOrder.PurchaseOrderID = iPurchaseOrderItem.PurchaseOrderID WHERE (iPurchaseOrderItem.PurchaseOrderItemID = @PurchaseOrderItemID)",
                        New SqlClient.SqlParameter("@PurchaseOrderItemID", CLng(drReceive("PurchaseOrderItemID")))).Tables(0).Rows
                    clsDatabaseFunctions.InventoryReceiveInsert(dtReceived, m_strDeviceMachine, lngTrackingID, intQuantity, drOrder("PurchaseOrderNo").ToString, drOrder("PurchaseOrderSupplierName").ToString, "", "Purchase Order Receive.")
                Next
            End If
            Return True
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "clsGeneralMethods.SynchFromMobileDeviceData", g_strMachine)
            Return False
        End Try
    End Function

    Private Shared Function DeviceConnectionString() As String
        Dim strDevice As String = Configuration.ConfigurationManager.AppSettings("DeviceDatabase")
        If String.IsNullOrEmpty(strDevice) Then strDevice = m_strDeviceDatabase
        Return strDevice
    End Function

    ''' <summary>
    ''' Looks for the handheld's database up to DownloadLoop times, gintDelay ms apart (the device
    ''' can still be busy just after it connects).
    ''' </summary>
    Private Shared Function FindDeviceDatabase(ByVal strDevice As String) As Boolean
        For i As Integer = 1 To Math.Max(gintLoop, 1)
            If checkDatabaseExists(strDevice) Then Return True
            Threading.Thread.Sleep(gintDelay)
        Next
        Return False
    End Function

    Private Shared Function ToID(ByVal objID As Object) As Long
        If objID Is Nothing OrElse objID Is DBNull.Value OrElse objID.ToString = "" Then Return 0
        Return CLng(objID)
    End Function

#End Region

End Class
