''' <summary>
''' Receives a number of units of one serial-tracked item, one serial number each: the serials are
''' typed or scanned into the list, or filled from a range entered in frmReceiveBulkSerial. Each
''' serial is received as frmReceiveItems receives one scanned serial (a tracking row of quantity 1
''' and a receive row); against a purchase order line it is also recorded on that line
''' (iReceivedItem), as frmReceivedByPO does for a committed line.
''' </summary>
Public Class frmReceivedBySerial

    Private m_strReceivedBy As String
    Private m_strItemNo As String
    Private m_lngItemID As Long
    Private m_lngInventoryID As Long
    Private m_blnTrackedByPallet As Boolean
    Private m_blnTrackedByLot As Boolean
    ' Set only when receiving against a purchase order line.
    Private m_lngPurchaseOrderItemID As Long
    Private m_strPONumber, m_strSupplier, m_strCustomer, m_strNote As String
    Private ReadOnly m_dtSerials As New DataTable
    Private WithEvents scScanner As New clsPosHardware

    ''' <summary>
    ''' frmReceiveItems: the pallet and lot entered there, into the stock record it resolved
    ''' (gInventoryID) at the current site.
    ''' </summary>
    Public Sub New(ByVal strReceivedBy As String, ByVal strItemNo As String, ByVal strPallet As String, ByVal strLot As String, ByVal intQuantity As Integer)
        InitializeComponent()
        Init(strReceivedBy, strItemNo, intQuantity, gInventoryID)
        Dim blnSerialNumber, blnDateCode As Boolean
        clsGeneralMethods.SetItemTrackedBy(m_lngItemID, blnSerialNumber, m_blnTrackedByPallet, m_blnTrackedByLot, blnDateCode)
        txtPallet.Text = strPallet
        txtLot.Text = strLot
        txtPallet.Enabled = m_blnTrackedByPallet
        txtLot.Enabled = m_blnTrackedByLot
    End Sub

    ''' <summary>
    ''' frmReceivedByPO, a scanned item: its line on the order being received (gPurchaseOrderID).
    ''' </summary>
    Public Sub New(ByVal strReceivedBy As String, ByVal strItemNo As String, ByVal blnIsPallet As Boolean, ByVal blnIsLot As Boolean, ByVal intQuantity As Integer)
        Me.New(0, strReceivedBy, strItemNo, blnIsPallet, blnIsLot, intQuantity, 0)
    End Sub

    ''' <summary>
    ''' frmReceivedByPO, a clicked line: the order line and the bin (stock record) picked for it.
    ''' </summary>
    Public Sub New(ByVal intPurchaseOrderItemID As Integer, ByVal strReceivedBy As String, ByVal strItemNo As String, ByVal blnIsPallet As Boolean, ByVal blnIsLot As Boolean, ByVal intQuantity As Integer, ByVal lngInventoryID As Long)
        InitializeComponent()
        Init(strReceivedBy, strItemNo, intQuantity, lngInventoryID)
        m_blnTrackedByPallet = blnIsPallet
        m_blnTrackedByLot = blnIsLot
        txtPallet.Enabled = blnIsPallet
        txtLot.Enabled = blnIsLot
        m_lngPurchaseOrderItemID = intPurchaseOrderItemID
        If m_lngPurchaseOrderItemID = 0 Then
            For Each dr As DataRow In clsDatabaseFunctions.PurchaseOrderItemGetDatasetByPurchaseOrderID(gPurchaseOrderID).Tables(0).Rows
                If CLng(dr("ItemID")) = m_lngItemID Then m_lngPurchaseOrderItemID = CLng(dr("PurchaseOrderItemID")) : Exit For
            Next
        End If
        Dim dsOrder As DataSet = clsDatabaseFunctions.PurchaseOrderGetDatasetByPurchaseOrderID(gPurchaseOrderID)
        If dsOrder.Tables(0).Rows.Count > 0 Then
            m_strPONumber = dsOrder.Tables(0).Rows(0)("PurchaseOrderNo").ToString()
            m_strSupplier = dsOrder.Tables(0).Rows(0)("PurchaseOrderSupplierName").ToString()
        End If
        m_strCustomer = gCustomerName
        m_strNote = "Purchase Order Receive."
    End Sub

    ''' <summary>
    ''' strItemNo may be any code of the item (a scanned barcode). Without a stock record given,
    ''' the item's one at the current site is used. The list gets one empty entry per unit.
    ''' </summary>
    Private Sub Init(ByVal strReceivedBy As String, ByVal strItemNo As String, ByVal intQuantity As Integer, ByVal lngInventoryID As Long)
        m_strReceivedBy = strReceivedBy
        m_lngItemID = clsDbiItem.GetID(strItemNo)
        m_strItemNo = clsDbiItem.GetItemNumber(strItemNo)
        m_lngInventoryID = If(lngInventoryID > 0, lngInventoryID, clsDbiInventory.GetInventoryID(m_lngItemID, gSiteID))
        lblItemNo.Text = "Item No. : " & vbTab & m_strItemNo
        m_dtSerials.Columns.Add("SerialNumber", GetType(String))
        For intCtr As Integer = 1 To intQuantity
            m_dtSerials.Rows.Add("")
        Next
        dg.DataSource = m_dtSerials
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.Bands(0).Columns("SerialNumber").Header.Caption = "Serial Number"
    End Sub

    Private Sub frmReceivedBySerial_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        scScanner.Load(2000)
    End Sub

    Private Sub frmReceivedBySerial_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        scScanner.Unload()
    End Sub

    ''' <summary>
    ''' A scanned serial fills the first empty entry.
    ''' </summary>
    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        For Each dr As DataRow In m_dtSerials.Rows
            If dr("SerialNumber").ToString() = "" Then dr("SerialNumber") = strBarcodeData : Exit For
        Next
    End Sub

    ''' <summary>
    ''' Fills the empty entries in order from the range entered in frmReceiveBulkSerial, which
    ''' leaves it in g_strPrefix, g_strStartValue, g_strEndValue and g_strSuffix (Exit leaves 0).
    ''' The start value's width is kept: 0098 to 0101 gives 0098, 0099, 0100, 0101.
    ''' </summary>
    Private Sub btnRange_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRange.Click
        g_strStartValue = ""
        g_strEndValue = ""
        scScanner.Unload()
        Dim frm As New frmReceiveBulkSerial(m_strItemNo, txtPallet.Text, txtLot.Text)
        frm.ShowDialog()
        scScanner.Load(2000)

        If Not IsNumeric(g_strStartValue) OrElse Not IsNumeric(g_strEndValue) OrElse CLng(g_strStartValue) = 0 Then Exit Sub
        Dim lngNext As Long = CLng(g_strStartValue)
        For Each dr As DataRow In m_dtSerials.Rows
            If lngNext > CLng(g_strEndValue) Then Exit For
            If dr("SerialNumber").ToString() = "" Then
                dr("SerialNumber") = g_strPrefix & lngNext.ToString(New String("0"c, Len(Trim(g_strStartValue)))) & g_strSuffix
                lngNext += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each serial entered must be neither entered twice nor already in stock, and match the lot;
    ''' then each is received and the dialog closes. Empty entries stay to be received later.
    ''' </summary>
    Private Sub btnReceive_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnReceive.Click
        Dim lstSerials As New List(Of String)
        Dim lngPalletID As Long = clsGeneralMethods.getPalletID(txtPallet.Text)
        Dim lngLotID As Long = clsGeneralMethods.getLotID(If(m_blnTrackedByLot, txtLot.Text, ""))
        Dim strFailed As String = ""

        If m_lngInventoryID = 0 Then
            MessageBox.Show("Inventory does not exist for this item at this site.", "Inventory", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If (txtPallet.Enabled AndAlso txtPallet.Text = "") OrElse (txtLot.Enabled AndAlso txtLot.Text = "") Then
            MessageBox.Show("Please enter a pallet and lot.", "Pallet / Lot", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        For Each dr As DataRow In m_dtSerials.Rows
            Dim strSerial As String = Trim(dr("SerialNumber").ToString())
            If strSerial = "" Then
                Continue For
            ElseIf lstSerials.Contains(strSerial) Then
                MessageBox.Show("Serial number, " & strSerial & " is entered twice.", "Serial Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf clsDbiReceivedItem.Check(strSerial) Then
                MessageBox.Show("Serial number, " & strSerial & " already exist in the system..", "Serial Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf Not clsDbiInventory.CheckReceiveItem(strSerial, lngLotID) Then
                MessageBox.Show("Item serial number " & strSerial & " does not match with the lot.", "Unmatch Item", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            lstSerials.Add(strSerial)
        Next
        If lstSerials.Count = 0 Then
            MessageBox.Show("Please enter a serial number.", "Serial Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        For Each strSerial As String In lstSerials
            Dim lngTrackingID As Long = clsGeneralMethods.InsertInventoryItemTracking(m_lngInventoryID, True, m_blnTrackedByPallet, m_blnTrackedByLot, False, strSerial, lngPalletID, lngLotID, "", 1, 0)
            If lngTrackingID > 0 Then
                clsDatabaseFunctions.InventoryReceiveInsert(Date.Now, m_strReceivedBy, lngTrackingID, 1, m_strPONumber, m_strSupplier, m_strCustomer, m_strNote)
                If m_lngPurchaseOrderItemID > 0 Then clsDbiReceivedItem.Insert(m_lngPurchaseOrderItemID, 1, Now(), Nothing, Nothing, Nothing)
                If LCase(clsDbxConfigurations.GetValue("Registered Company")) = LCase("Example Bedding Ltd") Then
                    clsPrintLabel.PrintProductSerial(strSerial, g_strSerialLabelType1, 1, True, False)
                End If
            Else
                strFailed &= " " & strSerial
            End If
        Next
        If strFailed <> "" Then
            MessageBox.Show("Item cannot be received:" & strFailed, "Receive", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Me.Close()
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
