' Stages items to remove from stock in a list kept per machine, then applies the whole list in one
' pass. Items arrive from barcode scans (scScanner raises BarcodeScanned, which feeds
' ReceivedData), from the keypad, or from the selection dialogs. Each add runs setAvailability,
' then AddItem writes or merges a staged row through clsDbiRemoveItem, and Populatedg rebinds dg.
' Remove lowers tracking and inventory quantities for every active staged row, logs each removal
' and records job or picking progress; on success it shows the delivery docket, offers the invoice
' export and clears the list. Much state passes through shared globals (gInventoryID, gLocationID,
' gPalletID, gLotID, g_strMachine) that these methods set and reset, so the order of calls
' matters; the scanner is unloaded while modal dialogs or Remove run and loaded again afterwards.
Option Explicit On
Imports Infragistics.Win.Misc
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports CyrofenInventoryBusinessFramework
Imports Microsoft.PointOfService
Imports System.Data.SqlClient

Public Class frmUserRemoveItems
    ''' <summary>
    ''' Item resolved by txtItem_ValueChanged; setAvailability passes it to CheckAssemblies, and
    ''' btnAdd_Click resets it to 0 after each add.
    ''' </summary>
    Private m_lngItemID As Long
    Private m_lngInventoryID As Long
    ''' <summary>
    ''' Filled by setAvailability from the first matching tracking row. AddItem compares the
    ''' quantity against txtQty before staging, and Remove sets the ID back to 0 in its Finally
    ''' block.
    ''' </summary>
    Private m_lngInventoryItemTrackingID As Long
    Private m_intInventoryItemTrackingQuantity As Integer
    Private m_intInventoryItemTrackingCheckOutQuantity As Integer
    Private m_strSerialNumber As String
    Private m_lngPalletID As Long
    Private m_lngLotID As Long
    Private m_strDateCode As String
    Private m_guidRemoveItemID As Guid
    Private m_blnPrintDispatchdocket As Boolean = False
    Private m_strFormName As String
    ''' <summary>
    ''' Holds the item number while btnSerialNumber_Click stages several serials. btnAdd_Click
    ''' blanks txtItem after each add, so this value restores it on each pass, and it also keeps
    ''' AddItem from exiting early when txtItem is empty.
    ''' </summary>
    Private m_strItemNo As String = ""
    ''' <summary>
    ''' Docket rows captured by Remove before any stock is changed and before the staged list is
    ''' cleared; PrintDeliveryDocket passes them to frmDeliveryDocket.
    ''' </summary>
    Private m_dsItems As DataSet
    Private m_strCustomer As String = ""
    Private m_strAddress As String = ""
    ''' <summary>
    ''' Copied from txtJob by btnRemove_Click just before Remove. It picks the branch
    ''' PrintDeliveryDocket takes and is cleared once the docket closes.
    ''' </summary>
    Private m_strJobNumber As String = ""
    Private m_strJobDescription As String = ""
    ''' <summary>
    ''' Declared WithEvents so scScanner_BarcodeScanned receives each scan; Load, Unload, Enable and
    ''' Disable are called throughout the form around dialogs and long operations.
    ''' </summary>
    Private WithEvents scScanner As clsPosHardware = New clsPosHardware

    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        ReceivedData(strBarcodeData)
    End Sub

    ''' <summary>
    ''' Reads input in two ways. If clsDbiItem.GetID finds it as an item number, the item is shown
    ''' and the quantity is set to 1, or raised by 1 when the same number is already in txtItem
    ''' (three scans of one item give 3). Otherwise it is looked up through
    ''' clsDbiInventory.GetDataSet: with no rows a red message is shown; with one or more rows the
    ''' fields are filled from the first row and AddItem stages it at quantity 1.
    ''' </summary>
    Private Sub ReceivedData(ByVal strReceivedData As String)
        Try
            ' Stops further scan events while this one is handled; the Finally block enables the
            ' scanner again or reloads it.
            scScanner.Disable()
            ' The comparison uses LCase, so "EXIT" or "Exit" also unloads the scanner and asks the
            ' application to close.
            If LCase(strReceivedData) = "exit" Then
                scScanner.Unload()
                Application.Exit()
            End If
            lblMessage.Visible = False

            If Not String.IsNullOrEmpty(strReceivedData) Then
                Dim lngItemID = clsDbiItem.GetID(strReceivedData)
                If lngItemID > 0 Then

                    ' A repeated scan of the item already shown counts up instead of starting
                    ' again at 1.
                    If txtItem.Text = strReceivedData Then
                        txtQty.Value += 1
                        txtQty.Focus()
                    Else
                        txtItem.Text = strReceivedData
                        lblItemDescription.Text = clsDbiItem.GetDescritpion(strReceivedData)
                        txtQty.Value = 1
                        txtQty.Focus()
                    End If
                    Application.DoEvents()

                Else
                    ' Input that is not an item number is treated as a barcode for specific stock,
                    ' which carries serial, pallet and lot with it.
                    Dim dsItems1 = clsDbiInventory.GetDataSet(strReceivedData, 0)
                    If dsItems1.Tables(0).Rows.Count <= 0 Then
                        lblMessage.Text = "Barcode (" & strReceivedData & ") scanned is not in system..."
                        lblMessage.Visible = True
                        lblMessage.Appearance.ForeColor = Color.Red

                    ElseIf dsItems1.Tables(0).Rows.Count = 1 Then

                        ' Setting txtItem.Text fires txtItem_ValueChanged, which runs
                        ' SetItemTracking and clears the serial text. So the serial, pallet and
                        ' lot are written after the item, and the pallet and lot IDs go into
                        ' gPalletID and gLotID for later lookups.
                        lngItemID = CType(dsItems1.Tables(0).Rows(0)("ItemID"), Long)
                        txtItem.Text = CType(dsItems1.Tables(0).Rows(0)("ItemNo"), String)
                        lblItemDescription.Text = CType(dsItems1.Tables(0).Rows(0)("ItemDescription"), String)
                        txtSerialNumber.Text = CType(dsItems1.Tables(0).Rows(0)("SerialNumber"), String)
                        gPalletID = CType(dsItems1.Tables(0).Rows(0)("PalletID"), Long)
                        txtPallet.Text = CType(dsItems1.Tables(0).Rows(0)("PalletDescription"), String)
                        gLotID = CType(dsItems1.Tables(0).Rows(0)("LotID"), Long)
                        txtLot.Text = CType(dsItems1.Tables(0).Rows(0)("LotDescription"), String)
                        txtQty.Value = 1
                        Application.DoEvents()
                        ' Stages the scanned stock at once with quantity 1, with no press of the
                        ' add button.
                        AddItem()

                    Else
                        ' When several stock rows match, only the first is used and the rest are
                        ' ignored.
                        lngItemID = CType(dsItems1.Tables(0).Rows(0)("ItemID"), Long)
                        txtItem.Text = CType(dsItems1.Tables(0).Rows(0)("ItemNo"), String)
                        lblItemDescription.Text = CType(dsItems1.Tables(0).Rows(0)("ItemDescription"), String)
                        txtSerialNumber.Text = CType(dsItems1.Tables(0).Rows(0)("SerialNumber"), String)
                        gPalletID = CType(dsItems1.Tables(0).Rows(0)("PalletID"), Long)
                        txtPallet.Text = CType(dsItems1.Tables(0).Rows(0)("PalletDescription"), String)
                        gLotID = CType(dsItems1.Tables(0).Rows(0)("LotID"), Long)
                        txtLot.Text = CType(dsItems1.Tables(0).Rows(0)("LotDescription"), String)
                        txtQty.Value = 1
                        Application.DoEvents()
                        AddItem()

                    End If
                End If

            Else
                ' Empty input waits one second before the Finally block runs.
                Threading.Thread.Sleep(1000)

            End If

        Catch e As Exception
            ' Errors are logged with the form name and machine and not shown to the user; the
            ' scanner is still restored in Finally.
            clsDbxLoggingError.Insert(Now, "ReceivedData - " & e.Message, m_strFormName, g_strMachine)
        Finally
            ' Re-enabling is only attempted while IsClaim is true. Otherwise the scanner is
            ' unloaded, given a one-second pause and loaded again with the same 2000 argument used
            ' elsewhere.
            If scScanner.IsClaim Then
                scScanner.Enable()
            Else
                scScanner.Unload()
                Threading.Thread.Sleep(1000)
                scScanner.Load(2000)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Finds the customer and address for the docket. With a job number they come from the first
    ''' matching iJob row. Without one, the name comes from g_strMYOBName and the address from
    ''' clsMYOBInterface rows for g_lngCardRecordID. txtNote is used when no address was found. The
    ''' docket is then shown modally with the rows captured by Remove.
    ''' </summary>
    Private Sub PrintDeliveryDocket()
        ' Reset so values from the previous docket cannot carry over when a lookup finds nothing.
        m_strCustomer = ""
        m_strAddress = ""
        m_strJobDescription = ""

        If Not String.IsNullOrEmpty(m_strJobNumber) Then
            Dim dsTransactions As DataSet
            Dim strJobSQL As String = "SELECT JobSite, JobCustomerName, JobDescription FROM iJob WHERE (JobNo = @JobNo)"
            Using cnJob As New SqlConnection(gConnectionString)
                Dim cmdItems As New SqlCommand(strJobSQL, cnJob)
                cnJob.Open()

                With cmdItems
                    .Parameters.AddWithValue("@JobNo", m_strJobNumber).Value = m_strJobNumber

                End With

                'Create a dataset
                dsTransactions = New DataSet

                'Create a data adaptor
                Dim daJob As New SqlDataAdapter(cmdItems)
                daJob.Fill(dsTransactions, "tTransactions")

                'Close connection
                cnJob.Close()

            End Using
            ' Takes the first job row returned for the number.
            m_strCustomer = CType(dsTransactions.Tables(0).Rows(0)("JobCustomerName"), String)
            m_strAddress = CType(dsTransactions.Tables(0).Rows(0)("JobSite"), String)
            m_strJobDescription = CType(dsTransactions.Tables(0).Rows(0)("JobDescription"), String)

        Else
            Dim ds As DataSet
            Dim mi As New clsMYOBInterface(True, gConnectionString)
            Dim strError As String = Nothing
            ' The card record ID is joined into the query text; the result comes back as a dataset
            ' together with an error string.
            Dim strSQL As String = "Select Location, Street, StreetLine1, StreetLine2, StreetLine3, StreetLine4, City, State, Postcode, Country From Address WHERE (CardRecordID = " & g_lngCardRecordID & ")"
            ds = mi.GetMYOBDataset(strSQL, strError)

            ' After an error the customer and address stay empty, so the docket falls back to
            ' txtNote for the address.
            If Not String.IsNullOrEmpty(strError) Then
                MessageBox.Show("Test Failed - " & strError)

            Else
                m_strCustomer = g_strMYOBName
                ' The address is built from the second row only. With a single address row
                ' m_strAddress stays empty and the note is used.
                If ds.Tables(0).Rows.Count >= 2 Then
                    ' Five lines in this order: street; city; "state, postcode"; country in upper
                    ' case.
                    m_strAddress = ds.Tables(0).Rows(1)("Street") & vbNewLine & ds.Tables(0).Rows(1)("City") & vbNewLine & ds.Tables(0).Rows(1)("State") & ", " & ds.Tables(0).Rows(1)("Postcode") & vbNewLine & UCase(ds.Tables(0).Rows(1)("Country"))
                End If
            End If
        End If

        If String.IsNullOrEmpty(m_strAddress) Then m_strAddress = txtNote.Text

        ' Shown modally, so the code below runs only after the docket window closes.
        Dim frmDeliveryDoc As New frmDeliveryDocket(m_dsItems, m_strCustomer, m_strAddress, m_strJobNumber, m_strJobDescription)
        frmDeliveryDoc.ShowDialog()
        ' Cleared so a later docket without a job takes the other branch.
        m_strJobNumber = ""
    End Sub

    ''' <summary>
    ''' Clears the entry fields and unloads the scanner when the form closes.
    ''' </summary>
    Private Sub frmRemoveItems_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        txtItem.Text = ""
        txtSerialNumber.Text = ""
        scScanner.Unload()
    End Sub

    ''' <summary>
    ''' Prepares a fresh session. It clears staged rows, tidies lot data, keeps txtJob read-only
    ''' (jobs come from btnJob or picking mode), loads the scanner, and records the host name in
    ''' g_strMachine, which keys every staged row later.
    ''' </summary>
    Private Sub frmRemoveItems_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        clsDbiRemoveItem.ClearScannedItems("")
        clsDbiLot.CleanDuplicates()
        txtJob.Enabled = False

        m_strFormName = "frmRemoveItems"
        lbl.Text = gFullName
        scScanner.Load(2000)
        g_strMachine = System.Net.Dns.GetHostName()
        txtItem.Focus()
        ' Zero makes the first setAvailability look the item's locations up again instead of
        ' reusing an inventory left over from earlier.
        gInventoryID = 0
        lblError.Appearance.ForeColor = Color.Red
        ' The value returned by this second Load call is what appears in lblError.
        lblError.Text = scScanner.Load(2000)
        lblError.Visible = True

        ' In picking mode the job is filled in ahead of time from the shared job number.
        If g_blnPicking Then
            txtJob.Text = g_strJobNumber
        End If

        btnRefreshScanner.Enabled = True
    End Sub

    ''' <summary>
    ''' Applies the staged list for this machine. For each active row with a positive InventoryID it
    ''' finds the matching tracking row, writes the reduced quantity, recomputes the inventory
    ''' total, logs the removal and, when a job is entered, records the items against that job. The
    ''' Finally block then prints and exports on success, or shows a failure message, and always
    ''' reloads the scanner.
    ''' </summary>
    Private Sub Remove()

        Me.lblMessage.Visible = False
        '*** Remove item from inventory ***
        Dim blnSuccess As Boolean
        Dim intQtyPicked As Integer
        Dim intRequestedQty As Integer
        Dim lngInventoryItemTrackingQty As Integer
        Dim ds As DataSet
        Dim dsTempPicking As DataSet

        Try
            ' The scanner stays unloaded for the whole pass, so no scan can stage rows while the
            ' list is being processed.
            Me.scScanner.Unload()

            ' In VB an array declared with (1) has two slots, 0 and 1: one for the machine filter
            ' and one for active rows only.
            Dim spParameters(1) As SqlParameter
            spParameters(0) = New SqlParameter("@RemoveItemMachine", g_strMachine)
            spParameters(1) = New SqlParameter("@RemoveItemIsActive", True)

            Dim dsItems As DataSet = clsDbiRemoveItem.GetDataSet(spParameters)
            ' Captured before any change so the docket still has the rows after ClearScannedItems
            ' runs on success.
            m_dsItems = clsDbiRemoveItem.DeliveryDocket(g_strMachine)
            Try
                ' This first pass only logs rows without an inventory link, and the main loop
                ' skips them. Its own Try means an error here is logged without stopping the
                ' removal.
                For i As Integer = 0 To dsItems.Tables(0).Rows.Count - 1
                    If dsItems.Tables(0).Rows(i)("InventoryID") <= 0 Then
                        clsDbxLoggingError.Insert(Now, "Remove Inventory - " & dsItems.Tables(0).Rows(i)("RemoveItemID"), m_strFormName, g_strMachine)
                    End If
                Next
            Catch ex As Exception
                clsDbxLoggingError.Insert(Now, "Remove Inventory Err- " & ex.Message, m_strFormName, g_strMachine)
            End Try

            For i As Integer = 0 To dsItems.Tables(0).Rows.Count - 1
                Dim lngInventoryID As Long
                Dim lngPalletID As Long
                Dim lngLotID As Long
                Dim strSerialNumber As String
                Dim lngInventoryItemTrackingID As Long
                Dim intQuantityInStock As Integer
                Dim intRemoveQuantity As Integer
                Dim strDate As String

                lngInventoryID = CType(dsItems.Tables(0).Rows(i)("InventoryID"), Long)

                If lngInventoryID > 0 Then
                    strSerialNumber = CType(dsItems.Tables(0).Rows(i)("RemoveItemSerial"), String)
                    ' Staged rows keep the pallet and lot as text; getPalletID and getLotID turn
                    ' them back into IDs for the tracking lookup.
                    lngPalletID = getPalletID(CType(dsItems.Tables(0).Rows(i)("RemoveItemPallet"), String))
                    lngLotID = getLotID(CType(dsItems.Tables(0).Rows(i)("RemoveItemLot"), String))
                    strDate = ""

                    Dim ds1 As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryIDSerialNoPalletIDLotIDDateCode(lngInventoryID, strSerialNumber, lngPalletID, lngLotID, strDate)
                    ' With no tracking row the stock used below is 0.
                    If ds1.Tables(0).Rows.Count > 0 Then
                        lngInventoryItemTrackingID = CType(ds1.Tables(0).Rows(0)("InventoryItemTrackingID"), Long)
                        intQuantityInStock = CType(ds1.Tables(0).Rows(0)("Quantity"), Integer)
                        lngInventoryItemTrackingQty = CType(ds1.Tables(0).Rows(0)("CheckOutQuantity"), Integer)
                    Else
                        intQuantityInStock = 0
                    End If
                    ' New tracking quantity is stock minus removal. Example: stock 10 and removal
                    ' 3 write 7.
                    intRemoveQuantity = CType(dsItems.Tables(0).Rows(i)("RemoveItemQuantity"), Integer)

                    '** Update Stock **'
                    blnSuccess = clsGeneralMethods.UpdateInventoryItemTrackingQty(lngInventoryItemTrackingID, intQuantityInStock - intRemoveQuantity)


                    ' The location is taken from this inventory only when none is set; Finally
                    ' resets it to 0 for the next run.
                    If gLocationID = 0 Then
                        gLocationID = clsDbiInventory.GetLocationID(lngInventoryID)
                    End If

                    Threading.Thread.Sleep(200)
                    Application.DoEvents()
                    Dim intTotalQuantity As Integer
                    ' The total is read after the tracking update so it includes the new quantity.
                    ' blnSuccess now holds the result of this total update, which decides whether
                    ' the removal is logged.
                    intTotalQuantity = GetInventoryTotalQty(lngInventoryID)
                    blnSuccess = clsGeneralMethods.UpdateInventoryTotalQty(lngInventoryID, intTotalQuantity)


                    Threading.Thread.Sleep(200)
                    Application.DoEvents()

                    ' The Finally block reads blnSuccess as the last processed row left it. If no
                    ' row is processed it stays False, and "Item cannot be removed" is shown.
                    If blnSuccess Then
                        Dim strBy As String = clsDbxContacts.GetName(ApplicationVariables.gContactID)
                        ' The removal record takes who, site, location, job and note straight from
                        ' the form fields.
                        clsDbiInventoryRemove.Insert(Now, strBy, lngInventoryItemTrackingID, intRemoveQuantity, txtFirstName.Text, "", txtSite.Text, txtLocation.Text, txtJob.Text, txtNote.Text)

                        If Not String.IsNullOrEmpty(txtJob.Text) Then

                            ' The item behind this tracking row is needed to link the removal to
                            ' the job.
                            Dim strSQL As String = "SELECT iItem.ItemID FROM iInventoryItemTracking INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID WHERE iInventoryItemTracking.InventoryItemTrackingID = " & lngInventoryItemTrackingID
                            ds = SqlHelper.ExecuteDataset(gConnectionString, CommandType.Text, strSQL, Nothing)
                            Dim lngItemID As Long
                            If ds.Tables(0).Rows.Count = 1 Then lngItemID = CType(ds.Tables(0).Rows(0)("ItemID"), Long)
                            ds.Clear()

                            Dim lngJobID As Long = clsDbiJob.GetID(txtJob.Text)
                            ' Serial rows add one job-item record per serial with quantity 1.
                            ' Other rows add the removed quantity to the job's total for the item.
                            If Not String.IsNullOrEmpty(strSerialNumber) Then
                                clsDbiJobItem.Insert(lngJobID, lngItemID, 1, strSerialNumber)

                                ' Picking progress is updated only in picking mode, and only when
                                ' a picking request exists for this job and item.
                                If ApplicationVariables.g_blnPicking Then
                                    dsTempPicking = clsDbiRequestPicking.GetPickingDataSet(lngJobID, lngItemID)
                                    If dsTempPicking.Tables(0).Rows.Count >= 1 Then
                                        Dim requestPickingID As Guid = CType(dsTempPicking.Tables(0).Rows(0)("RequestPickingID"), Guid)
                                        intRequestedQty = CType(dsTempPicking.Tables(0).Rows(0)("RequestPickingQuantity"), Integer)
                                        If dsTempPicking.Tables(0).Rows(0)("RequestPickingQtyPicked") Is System.DBNull.Value Then
                                            intQtyPicked = 0
                                        Else
                                            intQtyPicked = CType(dsTempPicking.Tables(0).Rows(0)("RequestPickingQtyPicked"), Integer)
                                        End If


                                        ' Example with 5 requested and 2 already picked: removing
                                        ' 3 gives 5, so 5 is stored and the request is stamped
                                        ' complete; removing 1 stores 3 with no stamp; removing 4
                                        ' stores 6 and stamps it complete. A null picked value
                                        ' counts as 0.
                                        If (intRemoveQuantity + intQtyPicked = intRequestedQty) Then
                                            Dim spParameter(2) As SqlParameter
                                            spParameter(0) = New SqlParameter("@RequestPickingQtyPicked", intRequestedQty)
                                            spParameter(1) = New SqlParameter("@RequestPickingCompleteDate", Now)
                                            spParameter(2) = New SqlParameter("@RequestPickingPickedBy", ApplicationVariables.gContactID)
                                            clsDbiRequestPicking.Update(requestPickingID, spParameter)
                                        ElseIf (intRemoveQuantity + intQtyPicked < intRequestedQty) Then
                                            Dim spParameter(0) As SqlParameter
                                            spParameter(0) = New SqlParameter("@RequestPickingQtyPicked", intRemoveQuantity + intQtyPicked)
                                            clsDbiRequestPicking.Update(requestPickingID, spParameter)

                                        ElseIf (intRemoveQuantity + intQtyPicked > intRequestedQty) Then
                                            Dim spParameter(2) As SqlParameter
                                            spParameter(0) = New SqlParameter("@RequestPickingQtyPicked", intRemoveQuantity + intQtyPicked)
                                            spParameter(1) = New SqlParameter("@RequestPickingCompleteDate", Now)
                                            spParameter(2) = New SqlParameter("@RequestPickingPickedBy", ApplicationVariables.gContactID)
                                            clsDbiRequestPicking.Update(requestPickingID, spParameter)
                                        End If
                                    End If
                                End If
                            Else

                                'SQL command
                                strSQL = "SELECT JobID FROM iJob WHERE (JobNo LIKE @JobNo)"
                                ' The job number is passed as a parameter to LIKE with no
                                ' wildcards added around it.
                                Using cnJob As New SqlConnection(gConnectionString)
                                    Dim cmdJob As New SqlCommand(strSQL, cnJob)
                                    cmdJob.Parameters.AddWithValue("@JobNo", txtJob.Text)
                                    ds = New DataSet
                                    Dim daJob As New SqlDataAdapter(cmdJob)
                                    daJob.Fill(ds)
                                End Using
                                ' Job quantities are written only when exactly one job matches;
                                ' zero or several matches record nothing.
                                If ds.Tables(0).Rows.Count = 1 Then
                                    lngJobID = CType(ds.Tables(0).Rows(0)("JobID"), Long)
                                    ds.Clear()

                                    Dim intItemQty As Integer
                                    strSQL = "SELECT JobItemID, ItemID, JobItemQty FROM iJobItem WHERE JobID = " & lngJobID & " And ItemID = " & lngItemID
                                    ds = SqlHelper.ExecuteDataset(gConnectionString, CommandType.Text, strSQL, Nothing)
                                    If ds.Tables(0).Rows.Count > 0 Then
                                        ' An existing line is increased. Example: 4 already
                                        ' recorded and 3 removed store 7.
                                        intItemQty = CType(ds.Tables(0).Rows(0)("JobItemQty") + intRemoveQuantity, Integer)
                                        strSQL = "UPDATE iJobItem SET JobItemQty = " & intItemQty & " " & _
                                                 "WHERE JobItemID = " & ds.Tables(0).Rows(0)("JobItemID")

                                    Else
                                        ' With no line yet for this job and item, a new one starts
                                        ' at the removed quantity.
                                        strSQL = "INSERT INTO iJobItem (JobID, ItemID, JobItemQty) VALUES(" _
                                                  & lngJobID & ", " _
                                                  & lngItemID & ", " _
                                                  & intRemoveQuantity & ")"
                                    End If

                                    SqlHelper.ExecuteNonQuery(gConnectionString, CommandType.Text, strSQL)
                                End If
                            End If
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            ' After an exception the failure branch runs, so the staged list is not cleared and
            ' stays in the grid.
            blnSuccess = False
            MessageBox.Show("Remove - " & ex.Message, "frmRemoveItems")
            clsDbxLoggingError.Insert(Now, "Remove - " & ex.Message, m_strFormName, g_strMachine)
        Finally
            If blnSuccess Then

                lblMessage.Text = "Removed successful."
                lblMessage.Visible = True
                ' The docket and the MYOB invoice are made from the staged rows, so both come
                ' before they are cleared.
                PrintDeliveryDocket()
                SynchMYOB()

                ' The list is cleared only after the docket and export, then rebound so the grid
                ' shows it empty; the input fields are reset next.
                clsDbiRemoveItem.ClearScannedItems("")
                Populatedg()
                txtItem.Text = ""
                btnShowAvailability.Text = "Show Quantity"
                txtQty.Value = 0
                txtFirstName.Text = ""
                txtSite.Text = ""
                txtLocation.Text = ""
                txtJob.Text = ""
                txtSerialNumber.Text = ""
                txtPallet.Text = ""
                txtLot.Text = ""

            Else
                lblMessage.Text = "Item cannot be removed"
                lblMessage.Visible = True
            End If
            ' Reset whatever the outcome, so the next availability check looks the location up
            ' again.
            m_lngInventoryItemTrackingID = 0
            gLocationID = 0

            ' Restores the scanner that was unloaded at the start of Remove.
            scScanner.Load(2000)

        End Try
    End Sub

    ''' <summary>
    ''' Asks whether to export invoices. On Yes it opens frmMYOBSynch for an invoice with
    ''' txtFirstName as the customer, then reports success or warnings from whether g_strError is
    ''' empty. That message replaces "Removed successful." in lblMessage; on No nothing changes.
    ''' </summary>
    Private Sub SynchMYOB()
        Dim mRes As DialogResult
        Dim strCustomerName As String
        Dim frmSynch As frmMYOBSynch

        mRes = MessageBox.Show("Do you want to create invoices in MYOB?", _
                                "Export To MYOB", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, _
                                MessageBoxDefaultButton.Button1)
        If mRes = Windows.Forms.DialogResult.Yes Then
            strCustomerName = txtFirstName.Text
            frmSynch = New frmMYOBSynch("Invoice", Now, "", strCustomerName, False)
            frmSynch.ShowDialog()
            If String.IsNullOrEmpty(ApplicationVariables.g_strError) Then
                Me.lblMessage.Text = "Invoice was successfully exported to MYOB"
            Else
                Me.lblMessage.Text = "Invoice was exported to MYOB with warnings."
            End If
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' A removal needs a name or a job. In "User" mode a missing name becomes "Auto Insert"; any
    ''' other mode shows a warning and stops. The job is copied to m_strJobNumber for the docket
    ''' before Remove runs.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If String.IsNullOrEmpty(txtFirstName.Text) And String.IsNullOrEmpty(txtJob.Text) Then
            If g_strMode = "User" Then
                txtFirstName.Text = "Auto Insert"
            Else
                MessageBox.Show("Please enter a remove to name or select a job", "Removing To", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
        End If

        m_strJobNumber = txtJob.Text
        Remove()
    End Sub

    ''' <summary>
    ''' Clears the entry fields and every staged row before closing the form.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        txtItem.Text = ""
        txtSerialNumber.Text = ""

        clsDbiRemoveItem.ClearScannedItems("")

        Me.Close()

    End Sub

    ''' <summary>
    ''' TopMost is turned off so the selection dialog can appear above this form. The chosen item
    ''' comes back through gItemID, and setting txtItem fires txtItem_ValueChanged, which sets up
    ''' tracking and availability.
    ''' </summary>
    Private Sub btnItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItem.Click
        scScanner.Unload()
        Me.TopMost = False
        Dim frminventorySelect As New frmInventorySelect
        frminventorySelect.TopMost = True
        frminventorySelect.ShowDialog()
        If gItemID <> 0 Then
            Dim myData As DataSet = clsDatabaseFunctions.ItemGetDatasetByItemID(gItemID)
            txtItem.Text = CType(myData.Tables(0).Rows(0)("ItemNo"), String)
            lblItemDescription.Text = CType(myData.Tables(0).Rows(0)("ItemDescription"), String)
        End If

        scScanner.Load(2000)
        Me.TopMost = True
    End Sub

    ''' <summary>
    ''' Turns on only the tracking fields the item uses. The four flags are read after
    ''' SetItemTrackedBy returns. Each active field is enabled with a red label; each inactive one
    ''' is cleared, disabled and labelled black. The serial text is cleared in both cases, while
    ''' pallet and lot text are kept when the field stays active.
    ''' </summary>
    Private Sub SetItemTracking(ByVal ItemID As Long)
        Dim blnSerial As Boolean = False
        Dim blnSerialPallet As Boolean = False
        Dim blnSerialPalletLot As Boolean = False
        Dim blnDateCode As Boolean = False

        Call SetItemTrackedBy(ItemID, blnSerial, blnSerialPallet, blnSerialPalletLot, blnDateCode)

        If blnSerial Then
            txtSerialNumber.Text = ""
            txtSerialNumber.Enabled = True
            lblSerialNumber.Appearance.ForeColor = System.Drawing.Color.Red
            btnSerialNumber.Enabled = True
        Else
            txtSerialNumber.Text = ""
            txtSerialNumber.Enabled = False
            lblSerialNumber.Appearance.ForeColor = System.Drawing.Color.Black
            btnSerialNumber.Enabled = False
        End If

        If blnSerialPallet Then
            txtPallet.Enabled = True
            btnPallet.Enabled = True
            lblPallet.Appearance.ForeColor = System.Drawing.Color.Red
        Else
            txtPallet.Text = ""
            txtPallet.Enabled = False
            btnPallet.Enabled = False
            lblPallet.Appearance.ForeColor = System.Drawing.Color.Black
        End If

        If blnSerialPalletLot Then
            txtLot.Enabled = True
            btnLot.Enabled = True
            lblLot.Appearance.ForeColor = System.Drawing.Color.Red
        Else
            txtLot.Text = ""
            txtLot.Enabled = False
            btnLot.Enabled = False
            lblLot.Appearance.ForeColor = System.Drawing.Color.Black
        End If

        If blnDateCode Then
            cmbDateCode.Enabled = True
            lblDateCode.Appearance.ForeColor = System.Drawing.Color.Red
        Else
            cmbDateCode.ResetText()
            cmbDateCode.Enabled = False
            lblDateCode.Appearance.ForeColor = System.Drawing.Color.Black
        End If

    End Sub

    ''' <summary>
    ''' Runs on every change to txtItem, including changes made in code. It tries the text as an
    ''' item number and then as an alternate number, finds the item's inventory at gSiteID and
    ''' gLocationID, and sets the tracking fields. When neither matches, all tracking fields are
    ''' disabled. setAvailability runs for any non-empty text.
    ''' </summary>
    Private Sub txtItem_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItem.ValueChanged
        lblItemDescription.Text = ""

        If String.IsNullOrEmpty(txtItem.Text) Then
            Exit Sub
        Else
            Dim ds As DataSet
            ds = clsDatabaseFunctions.ItemGetDatasetByItemNo(txtItem.Text, False)
            If ds.Tables(0).Rows.Count > 0 Then
                m_lngItemID = CType(ds.Tables(0).Rows(0)("ItemID"), Long)
                Dim ds2 As DataSet
                ds2 = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(m_lngItemID, gSiteID, gLocationID)
                If ds2.Tables(0).Rows.Count > 0 Then
                    m_lngInventoryID = CType(ds2.Tables(0).Rows(0)("InventoryID"), Long)
                    gInventoryID = m_lngInventoryID
                Else
                    ' Zero tells setAvailability to look up the item's locations itself.
                    gInventoryID = 0
                End If

                Call SetItemTracking(m_lngItemID)
                lblItemDescription.Text = clsDbiItem.GetDescritpion(txtItem.Text)

            Else
                ds = clsDatabaseFunctions.ItemGetDatasetByAltItemNo(txtItem.Text, False)
                If ds.Tables(0).Rows.Count > 0 Then
                    m_lngItemID = CType(ds.Tables(0).Rows(0)("ItemID"), Long)
                    Dim ds2 As DataSet
                    ds2 = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(m_lngItemID, gSiteID, gLocationID)
                    If ds2.Tables(0).Rows.Count > 0 Then
                        m_lngInventoryID = CType(ds2.Tables(0).Rows(0)("InventoryID"), Long)
                        gInventoryID = m_lngInventoryID
                    End If

                    Call SetItemTracking(m_lngItemID)
                    lblItemDescription.Text = clsDbiItem.GetDescritpion(txtItem.Text)

                Else
                    ' For an unknown item every tracking input is cleared and disabled, and all
                    ' labels go back to black.
                    txtSerialNumber.Text = ""
                    txtSerialNumber.Enabled = False
                    txtPallet.Text = ""
                    txtPallet.Enabled = False
                    btnPallet.Enabled = False
                    txtLot.Text = ""
                    txtLot.Enabled = False
                    btnLot.Enabled = False
                    cmbDateCode.ResetText()
                    cmbDateCode.Enabled = False

                    'Set label colour
                    lblSerialNumber.Appearance.ForeColor = System.Drawing.Color.Black
                    lblPallet.Appearance.ForeColor = System.Drawing.Color.Black
                    lblLot.Appearance.ForeColor = System.Drawing.Color.Black
                    lblDateCode.Appearance.ForeColor = System.Drawing.Color.Black
                End If
            End If

            setAvailability()

        End If

    End Sub


    Private Sub btnShowAvailability_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowAvailability.Click
        setAvailability()
    End Sub


    ''' <summary>
    ''' Returns the first inventory at the current site and location, or 0 when there is none or the
    ''' lookup fails.
    ''' </summary>
    Public Function getInventoryID(ByVal ItemID As Long) As Long

        Try
            Dim ds As DataSet = clsDatabaseFunctions.InventoryGetDatasetByItemIDSiteIDLocationID(ItemID, gSiteID, gLocationID)
            If ds.Tables(0).Rows.Count > 0 Then
                getInventoryID = CType(ds.Tables(0).Rows(0)("InventoryID"), Long)
            End If
        Catch ex As Exception
            getInventoryID = 0
            MsgBox("getInventoryID " & ex.Message)
            clsDbxLoggingError.Insert(Now, "getInventoryID (itemID = " & ItemID & ") - " & ex.Message, m_strFormName, g_strMachine)
        End Try

    End Function

    Public Function getSerialNumber() As String
        If txtSerialNumber.Text <> "" Then
            getSerialNumber = txtSerialNumber.Text
        Else
            getSerialNumber = ""
        End If
    End Function

    ''' <summary>
    ''' An unselected combo gives an empty string; otherwise the value is turned into a date and
    ''' written in the short date format.
    ''' </summary>
    Public Function getDateCode() As String
        If cmbDateCode.Value Is Nothing Then
            getDateCode = ""
        Else
            getDateCode = CDate(cmbDateCode.Value).ToShortDateString
        End If
    End Function

    ''' <summary>
    ''' The selected pallet comes back through gPalletID. A value of 0 or less leaves txtPallet
    ''' unchanged, and the description is read from the first row returned.
    ''' </summary>
    Private Sub btnPallet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPallet.Click
        scScanner.Unload()
        Dim frmPallet As New frmPalletSelect
        frmPallet.TopMost = True
        frmPallet.ShowDialog()
        If gPalletID > 0 Then
            Dim myData As DataSet = clsDatabaseFunctions.PalletGetDatasetByPalletID(gPalletID)
            txtPallet.Text = CType(myData.Tables(0).Rows(0)("PalletDescription"), String)
        End If

        scScanner.Load(2000)
    End Sub

    ''' <summary>
    ''' Like btnPallet_Click, with the selection returned through gLotID.
    ''' </summary>
    Private Sub btnLot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLot.Click
        scScanner.Unload()
        Dim frmLot As New frmLotSelect
        frmLot.TopMost = True
        frmLot.ShowDialog()
        If gLotID > 0 Then
            Dim myData As DataSet = clsDatabaseFunctions.LotGetDatasetByLotID(gLotID)
            txtLot.Text = CType(myData.Tables(0).Rows(0)("LotDescription"), String)
        End If

        scScanner.Load(2000)
    End Sub

    ''' <summary>
    ''' The dialog returns serials joined by "::" in g_strSerialNumber. Each non-empty piece is
    ''' staged as its own row with quantity 1 by calling btnAdd_Click. Example: "A::B" stages two
    ''' rows, and "A::" stages one. Pallet and lot are filled from the serial only where those
    ''' fields are enabled.
    ''' </summary>
    Private Sub btnSerialNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerialNumber.Click
        scScanner.Unload()
        Dim frmserial As New frmSerialNumberSelect
        frmserial.TopMost = True
        frmserial.ShowDialog()
        Dim strPallet As String = ""
        Dim strLot As String = ""
        Dim strArray() As String
        Dim i As Integer
        m_strItemNo = txtItem.Text

        If g_strSerialNumber <> "" Then
            strArray = Split(g_strSerialNumber, "::")

            For i = 0 To strArray.Length - 1
                If Not String.IsNullOrEmpty(strArray(i)) Then

                    ' btnAdd_Click blanks txtItem, so the saved number is put back first. That
                    ' fires txtItem_ValueChanged, which clears the serial, so the serial is
                    ' written afterwards.
                    txtItem.Text = m_strItemNo
                    g_strSerialNumber = strArray(i)
                    txtSerialNumber.Text = g_strSerialNumber

                    Application.DoEvents()
                    Application.DoEvents()

                    clsDbiInventoryItemTracking.GetPalletLotBySerial(ApplicationVariables.g_strSerialNumber, strPallet, strLot)
                    If txtPallet.Enabled Then txtPallet.Text = strPallet
                    If txtLot.Enabled Then txtLot.Text = strLot

                    txtQty.Value = 1
                    Call btnAdd_Click(Nothing, Nothing)

                    Application.DoEvents()
                    Application.DoEvents()
                End If
            Next
        End If

        ' Cleared so later calls to AddItem exit again when txtItem is empty.
        m_strItemNo = ""
        scScanner.Load(2000)
    End Sub

    ''' <summary>
    ''' Looks for stock of an assembly that contains the item. It finds every Assembly-type kit
    ''' listing the item, then reads each kit's inventory at gLocationID. The first inventory row of
    ''' a kit with stock above 0 sets lngAssemblyID to that InventoryID and returns True. Because
    ''' the outer loop keeps going, a later kit with stock replaces the ID.
    ''' </summary>
    Private Function CheckAssemblies(ByVal lngItemID As Long, ByRef lngAssemblyID As Long) As Boolean
        Dim ds As New DataSet
        Dim ds2 As New DataSet
        CheckAssemblies = False

        Dim lngKitID As Long

        Dim findKits As String = "SELECT iItem.ItemID AS KitID, iAssemblyKitItem.ItemID, iAssemblyKitItem.AssemblyKitItemQuantity FROM iItem INNER JOIN iAssemblyKitItem ON iItem.ItemID = iAssemblyKitItem.AssemblyKitID WHERE (iItem.ItemType = N'Assembly') AND (iAssemblyKitItem.ItemID = @ItemID)"
        Using cnKits As New SqlConnection(gConnectionString)
            Dim cmdKits As New SqlCommand(findKits, cnKits)
            cnKits.Open()

            With cmdKits
                .Parameters.AddWithValue("@ItemID", lngItemID).Value = lngItemID
            End With

            Dim da As New SqlDataAdapter(cmdKits)
            da.Fill(ds, "iAssemblyKitItem")
            cnKits.Close()
        End Using

        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            lngKitID = CType(ds.Tables(0).Rows(i)("KitID"), Long)

            '*** Check Inventory ***
            findKits = "SELECT InventoryID, InventoryItemTrackingSelect, InventoryInStockQty FROM iInventory WHERE (ItemID = @ItemID) AND (LocationID = @LocationID)"
            Using cnKitInventory As New SqlConnection(gConnectionString)
                Dim cmdKitInventory As New SqlCommand(findKits, cnKitInventory)
                Dim drKitInventory As SqlDataReader
                cnKitInventory.Open()

                With cmdKitInventory
                    .Parameters.AddWithValue("@ItemID", lngKitID).Value = lngKitID
                    .Parameters.AddWithValue("@LocationID", gLocationID).Value = gLocationID
                End With

                drKitInventory = cmdKitInventory.ExecuteReader
                While drKitInventory.Read
                    If drKitInventory("InventoryInStockQty") > 0 Then
                        lngAssemblyID = CType(drKitInventory("InventoryID"), Long)
                        CheckAssemblies = True
                        Exit While
                    End If
                End While
                drKitInventory.Close()
                cnKitInventory.Close()
            End Using
        Next
    End Function

    ''' <summary>
    ''' The value passed as lngItemID is matched against iInventory.InventoryID. The result is
    ''' "ItemNo - ItemDescription" from the last row read, or an empty string when nothing matches.
    ''' </summary>
    Private Function GetItemDetails(ByVal lngItemID As Long) As String
        Dim strItemDetail As String = ""
        Dim findDetail As String = "SELECT iInventory.InventoryID, iItem.ItemNo, iItem.ItemDescription FROM iInventory INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID WHERE (iInventory.InventoryID = @InventoryID)"
        Using cnDetail As New SqlConnection(gConnectionString)
            Dim cmdDetail As New SqlCommand(findDetail, cnDetail)
            Dim drDetail As SqlDataReader
            cnDetail.Open()

            With cmdDetail
                .Parameters.AddWithValue("@InventoryID", lngItemID).Value = lngItemID
            End With

            drDetail = cmdDetail.ExecuteReader
            While drDetail.Read
                strItemDetail = drDetail("ItemNo") & " - " & drDetail("ItemDescription")
            End While

            drDetail.Close()
            cnDetail.Close()
        End Using

        Return strItemDetail
    End Function

    ''' <summary>
    ''' Resolves which inventory to use, then shows the tracked quantity. When gInventoryID is not
    ''' set, the item's locations decide: none returns silently, one is taken directly, and several
    ''' open frmLocationSelect, where leaving gInventoryID at 0 cancels. The tracking lookup matches
    ''' inventory, serial, pallet, lot and date code. Example: a matching row with 12 shows
    ''' "Available : 12".
    ''' </summary>
    Private Sub setAvailability()
        Dim lngAssemblyID As Long

        Try
            If gInventoryID <= 0 Then
                Dim ds As DataSet = clsDbiInventory.GetLocations(txtItem.Text)
                If ds.Tables(0).Rows.Count = 0 Then
                    Exit Sub
                ElseIf ds.Tables(0).Rows.Count = 1 Then
                    gInventoryID = CType(ds.Tables(0).Rows(0)("InventoryID"), Long)
                    gLocationID = CType(ds.Tables(0).Rows(0)("LocationID"), Long)
                    m_lngInventoryID = gInventoryID
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    gInventoryID = 0
                    Dim frmLocationSelect As New frmLocationSelect(txtItem.Text)
                    frmLocationSelect.ShowDialog()
                    If gInventoryID = 0 Then Exit Sub
                    m_lngInventoryID = gInventoryID
                End If
            Else
                m_lngInventoryID = gInventoryID
            End If

            m_strSerialNumber = getSerialNumber()
            m_lngPalletID = getPalletID(txtPallet.Text)
            m_lngLotID = getLotID(txtLot.Text)
            m_strDateCode = getDateCode()
            Dim ds2 As DataSet = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryIDSerialNoPalletIDLotIDDateCode(m_lngInventoryID, m_strSerialNumber, m_lngPalletID, m_lngLotID, m_strDateCode)
            If ds2.Tables(0).Rows.Count > 0 Then
                ' These values stay in fields because AddItem reads the quantity right after this
                ' method returns.
                m_lngInventoryItemTrackingID = CType(ds2.Tables(0).Rows(0)("InventoryItemTrackingID"), Long)
                m_intInventoryItemTrackingQuantity = CType(ds2.Tables(0).Rows(0)("Quantity"), Integer)
                m_intInventoryItemTrackingCheckOutQuantity = CType(ds2.Tables(0).Rows(0)("CheckOutQuantity"), Integer)
                btnShowAvailability.Text = "Available : " & m_intInventoryItemTrackingQuantity
            Else
                m_intInventoryItemTrackingQuantity = 0
                btnShowAvailability.Text = "Available : 0"

            End If

            ' With nothing available here, the user is told if an assembly holding the item is in
            ' stock instead.
            If m_intInventoryItemTrackingQuantity = 0 Then
                If CheckAssemblies(m_lngItemID, lngAssemblyID) Then
                    Dim strItemDetail As String = GetItemdetails(lngAssemblyID)
                    MessageBox.Show("This item is available in assembly " & strItemDetail, _
                                    "Availabilty", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information, _
                                    MessageBoxDefaultButton.Button1)
                End If
            End If

            Exit Sub

        Catch ex As Exception
            MsgBox("setAvailability: " & ex.Message)
            clsDbxLoggingError.Insert(Now, "setAvailability - " & ex.Message, m_strFormName, g_strMachine)
        End Try

    End Sub

    ''' <summary>
    ''' After a job is chosen, its number is shown and its task pick list is checked. The pick list
    ''' is offered as soon as one item's allocated quantity is above the picked quantity from
    ''' clsDbiJobItem.GetQuantity; isItemPicked marks that case. Example: 5 allocated and 3 picked
    ''' offers the list. Choosing Yes opens frmJobPickList and then closes this form. Errors in the
    ''' check are ignored.
    ''' </summary>
    Private Sub btnJob_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJob.Click
        scScanner.Unload()
        Dim frmJob As New frmJobSelect
        frmJob.TopMost = True
        frmJob.ShowDialog()
        Dim isItemPicked As Boolean = False
        If ApplicationVariables.gJobID > 0 Then
            txtJob.Text = clsDbiJob.GetNumber(ApplicationVariables.gJobID)
            Dim ds = clsDbilnkTaskItems.GetTaskItemPickListDataset(ApplicationVariables.gJobID, True)
            Try

                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("No items have been allocated to this job..", _
                                                    "Item Allocate to Job", _
                                                     MessageBoxButtons.OK, _
                                                     MessageBoxIcon.Information, _
                                                     MessageBoxDefaultButton.Button1)
                    ' Exit Try skips the comparison loop; the scanner is still loaded again at the
                    ' end.
                    Exit Try
                End If
                Dim itemID As Long
                Dim itemQty As Integer
                Dim itemPickedQty As Integer
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    itemID = CType(ds.Tables(0).Rows(i)("ItemID"), Long)
                    itemQty = CType(ds.Tables(0).Rows(i)("lnkTaskItemsQuantity"), Integer)
                    clsDbiJobItem.GetQuantity(ApplicationVariables.gJobID, itemID, itemPickedQty)
                    If itemQty > itemPickedQty Then
                        isItemPicked = True
                        Exit For
                    End If
                Next
                If isItemPicked Then
                    Dim res = MessageBox.Show("Do you want to open pick job item pick list?", _
                                                        "Job Item Pick List", _
                                                         MessageBoxButtons.YesNo, _
                                                         MessageBoxIcon.Question, _
                                                         MessageBoxDefaultButton.Button1)
                    If res = Windows.Forms.DialogResult.Yes Then
                        Dim frm As New frmJobPickList(False)
                        frm.ShowDialog()
                        Me.Close()
                    End If
                Else
                    MessageBox.Show("All items allocated to this job have been picked..", _
                                                    "Job picking is complete.", _
                                                     MessageBoxButtons.OK, _
                                                     MessageBoxIcon.Information, _
                                                     MessageBoxDefaultButton.Button1)

                End If

            Catch ex As Exception
            End Try

        End If

        scScanner.Load(2000)
    End Sub

    ''' <summary>
    ''' A numeric keypad edits the quantity, and its value is copied back only on OK; the keypad is
    ''' disposed in Finally whichever button closes it.
    ''' </summary>
    Private Sub txtQty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQty.Click
        Dim frmKeypad As New frmUserKeypadNumeric("Quantity", False)
        Try
            frmKeypad.Value = txtQty.Text
            If frmKeypad.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtQty.Text = frmKeypad.Value
            End If
        Finally
            If Not (frmKeypad Is Nothing) Then
                frmKeypad.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Selecting the text lets the next typed value replace it rather than add to it.
    ''' </summary>
    Private Sub txtQty_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQty.GotFocus
        txtQty.SelectAll()
    End Sub

    ''' <summary>
    ''' Rebinds dg to the rows staged for this machine; each change to the staged list is followed
    ''' by a call here.
    ''' </summary>
    Private Sub Populatedg()
        Dim ds As DataSet = clsDbiRemoveItem.GetDataSet(g_strMachine)
        dg.DataSource = ds
        dg.DataBind()
    End Sub

    ''' <summary>
    ''' The grid's own prompt is turned off and each selected row is confirmed by name. Yes sets
    ''' RemoveItemIsActive to False, so Remove no longer picks the row up. No cancels the grid's
    ''' deletion, but rows already confirmed have been updated in the database by then.
    ''' </summary>
    Private Sub dg_BeforeRowsDeleted(sender As Object, e As BeforeRowsDeletedEventArgs) Handles dg.BeforeRowsDeleted
        e.DisplayPromptMsg = False

        Dim rows As RowEnumerator = dg.Selected.Rows.GetEnumerator

        Dim iItemBarcodeID As Guid
        Dim row As UltraGridRow
        Dim strDescription As String

        Do While rows.MoveNext
            row = rows.Current
            iItemBarcodeID = CType(row.Cells("RemoveItemID").Value, Guid)
            strDescription = CStr(row.Cells("ItemDescription").Value)
            Select Case MessageBox.Show("You are about to delete '" & strDescription & "' from list. Do you want to proceed?", "Removing item", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case System.Windows.Forms.DialogResult.Yes


                    Dim spParameters(0) As SqlParameter
                    spParameters(0) = New SqlParameter("@RemoveItemIsActive", False)
                    clsDbiRemoveItem.Update(iItemBarcodeID, spParameters)

                Case System.Windows.Forms.DialogResult.No
                    e.Cancel = True
            End Select
        Loop
    End Sub

    ''' <summary>
    ''' Hides key and bookkeeping columns and makes the visible ones read-only. The column keys used
    ''' here must match the columns of the bound dataset.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        With dg.DisplayLayout
            .BorderStyle = UIElementBorderStyle.Rounded1Etched

            With .Bands(0)
                .Override.AllowUpdate = DefaultableBoolean.False

                .Columns("RemoveItemID").Hidden = True
                .Columns("RemoveItemDate").Hidden = True
                .Columns("InventoryID").Hidden = True
                .Columns("ItemNo").Header.Caption = "Item"
                .Columns("ItemNo").CellActivation = Activation.NoEdit
                .Columns("LocationName").Header.Caption = "Location"
                .Columns("LocationName").Width = 250
                .Columns("LocationName").CellActivation = Activation.NoEdit
                .Columns("ItemDescription").Header.Caption = "Description"
                .Columns("ItemDescription").Width = 250
                .Columns("ItemDescription").CellActivation = Activation.NoEdit
                .Columns("RemoveItemPallet").Header.Caption = "Pallet"
                .Columns("RemoveItemPallet").CellActivation = Activation.NoEdit
                .Columns("RemoveItemLot").Header.Caption = "Lot"
                .Columns("RemoveItemLot").CellActivation = Activation.NoEdit
                .Columns("RemoveItemSerial").Header.Caption = "Serial"
                .Columns("RemoveItemSerial").CellActivation = Activation.NoEdit
                .Columns("RemoveItemQuantity").Header.Caption = "Remove Qty"
                .Columns("RemoveItemQuantity").CellAppearance.TextHAlign = HAlign.Right
                .Columns("RemoveItemQuantity").CellActivation = Activation.NoEdit
                .Columns("RemoveItemMachine").Hidden = True
                .Columns("RemoveItemIsActive").Hidden = True

            End With

        End With
    End Sub

    ''' <summary>
    ''' Stages the current item. setAvailability first refreshes the tracked quantity, and the
    ''' request is refused when it is larger. clsDbiRemoveItem.Check looks for a matching staged row
    ''' on this machine: with none a new row is inserted; with one and no serial the quantities are
    ''' added (2 staged plus 3 gives 5); with one and a serial nothing changes, so a serial is
    ''' staged only once.
    ''' </summary>
    Private Sub AddItem()
        If String.IsNullOrEmpty(txtItem.Text) And String.IsNullOrEmpty(m_strItemNo) Then
            Exit Sub
        End If
        setAvailability()
        Dim lngAvailableQty As Integer
        Dim id As Guid

        If m_intInventoryItemTrackingQuantity < txtQty.Value Then
            If clsDbiItem.IsSerialTracking(txtItem.Text) Then
                MessageBox.Show("Stock has already been removed.", _
                                                 "Error Low Stock", _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Error, _
                                                 MessageBoxDefaultButton.Button1)
            Else
                MessageBox.Show("Not enough stock to remove.", _
                                 "Error Low Stock", _
                                 MessageBoxButtons.OK, _
                                 MessageBoxIcon.Error, _
                                 MessageBoxDefaultButton.Button1)
            End If
            Exit Sub
        End If

        id = clsDbiRemoveItem.Check(gInventoryID, txtPallet.Text, txtLot.Text, txtSerialNumber.Text, g_strMachine, lngAvailableQty)
        ' For a Guid, Nothing is the empty Guid, meaning Check found no matching row.
        If id = Nothing Then
            clsDbiRemoveItem.Insert(Now, gInventoryID, txtQty.Value, txtPallet.Text, txtLot.Text, txtSerialNumber.Text, g_strMachine, True, Nothing, Nothing)
        Else
            If String.IsNullOrEmpty(txtSerialNumber.Text) Then
                clsDbiRemoveItem.Update(id, Now, gInventoryID, txtQty.Value + lngAvailableQty, txtPallet.Text, txtLot.Text, txtSerialNumber.Text, g_strMachine, True, Nothing, Nothing)

            End If

        End If

        Populatedg()

    End Sub
    ''' <summary>
    ''' With a positive quantity it stages the item and then resets the fields and globals. The
    ''' reset happens even if AddItem refused the item, so the next item starts clean. A quantity of
    ''' 0 keeps the entries and shows a message.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click


        Me.lblMessage.Visible = False

        If txtQty.Value > 0 Then
            AddItem()
            txtItem.Text = ""
            btnShowAvailability.Text = "Show Quantity"
            txtQty.Value = 0
            txtSerialNumber.Text = ""
            txtSerialNumber.Enabled = False
            btnSerialNumber.Enabled = False
            txtPallet.Text = ""
            txtPallet.Enabled = False
            btnPallet.Enabled = False
            txtLot.Text = ""
            txtLot.Enabled = False
            btnLot.Enabled = False
            cmbDateCode.ResetText()
            cmbDateCode.Enabled = False

            ' Zero here makes the next setAvailability look up the location again instead of
            ' reusing this item's.
            gInventoryID = 0
            gLocationID = 0
            m_lngItemID = 0
            txtItem.Focus()
            Application.DoEvents()
        Else
            txtQty.Focus()
            Application.DoEvents()
            lblMessage.Text = "Quantity is zero (0)."
            lblMessage.Visible = True
        End If


    End Sub


    ''' <summary>
    ''' Same confirmation as dg_BeforeRowsDeleted, but No only skips that row; the confirmed rows
    ''' are marked inactive and the grid is rebound.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim rows As RowEnumerator = dg.Selected.Rows.GetEnumerator

        Dim iItemBarcodeID As Guid
        Dim row As UltraGridRow
        Dim strDescription As String

        Do While rows.MoveNext
            row = rows.Current
            iItemBarcodeID = CType(row.Cells("RemoveItemID").Value, Guid)
            strDescription = CStr(row.Cells("ItemDescription").Value)
            Select Case MessageBox.Show("You are about to delete '" & strDescription & "' from list. Do you want to proceed?", "Removing item", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                Case System.Windows.Forms.DialogResult.Yes

                    Dim spParameters(0) As SqlParameter

                    spParameters(0) = New SqlParameter("@RemoveItemIsActive", False)
                    clsDbiRemoveItem.Update(iItemBarcodeID, spParameters)

            End Select

        Loop

        Populatedg()


    End Sub
    ''' <summary>
    ''' Child controls added to these three editors get a Click handler, so tapping inside the text
    ''' opens a keypad.
    ''' </summary>
    Public Sub UltraWinEditor_ControlAdded(sender As Object, e As ControlEventArgs) Handles txtNote.ControlAdded, txtItem.ControlAdded, txtFirstName.ControlAdded
        AddHandler e.Control.Click, AddressOf UltraWinEditor_Editor_Click
    End Sub
    Public Sub UltraWinEditor_ControlRemoved(sender As Object, e As ControlEventArgs) Handles txtNote.ControlRemoved, txtItem.ControlRemoved, txtFirstName.ControlRemoved
        RemoveHandler e.Control.Click, AddressOf UltraWinEditor_Editor_Click
    End Sub

    ''' <summary>
    ''' The editor is identified by the name of the clicked control's parent, and TopMost is turned
    ''' off while the keypad is open. For txtItem the text is set before ReceivedData runs, so an
    ''' item number goes down the repeat-scan path and raises the quantity by 1.
    ''' </summary>
    Private Sub UltraWinEditor_Editor_Click(sender As Object, e As EventArgs)
        Dim ScreenControl As Control = DirectCast(sender, Control)
        Me.TopMost = False
        Select Case ScreenControl.Parent.Name
            Case "txtFirstName"
                Using frmKeypad As New frmUserKeypadAlpha("Name", False)
                    frmKeypad.Value = Me.txtFirstName.Text
                    If frmKeypad.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Me.txtFirstName.Text = frmKeypad.Value
                    End If
                End Using
            Case "txtItem"
                Using frmKeypad As New frmUserKeypadAlpha("Name", False)
                    frmKeypad.Value = Me.txtItem.Text
                    If frmKeypad.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Me.txtItem.Text = frmKeypad.Value
                        ReceivedData(frmKeypad.Value)
                    End If
                End Using
            Case "txtNote"
                Using frmKeypad As New frmUserKeypadAlpha("Note", False)
                    frmKeypad.Value = Me.txtNote.Text
                    If frmKeypad.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Me.txtNote.Text = frmKeypad.Value
                    End If
                End Using
        End Select
        Me.TopMost = True
    End Sub

    ''' <summary>
    ''' Manual recovery for the scanner: unload it, wait half a second, then load it again.
    ''' </summary>
    Private Sub btnRefreshScanner_Click(sender As Object, e As EventArgs) Handles btnRefreshScanner.Click
        scScanner.Unload()
        Threading.Thread.Sleep(500)
        scScanner.Load(2000)
    End Sub
End Class
