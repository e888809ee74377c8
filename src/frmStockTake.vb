Option Explicit On

''' <summary>
''' Stock-take screen. Items come from a barcode scan or the picker, and saving writes the count,
''' the new stock levels and an audit row.
''' </summary>
Public Class frmStockTake

#Region " Variables "

    'Fields
    Private InventoryID As Long

    'Classes
    Private WithEvents scScanner As New clsPosHardware

#End Region

#Region " Scanner "

    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        ReceivedData(strBarcodeData)
    End Sub

    ''' <summary>
    ''' Turns a scan into an item number and adds one to the counted quantity, so each scan of an
    ''' item counts one unit.
    ''' </summary>
    Private Sub ReceivedData(ByVal strReceivedData As String)

        Try

            ' The scanner stays disabled while a scan is handled. The Enable call below runs on
            ' every path, including after the Catch.
            scScanner.Disable()
            lblMessage.Visible = False

            If (Not String.IsNullOrEmpty(strReceivedData)) Then

                Dim strItemNo As String = clsDbiItem.GetItemNumber(strReceivedData)

                If (Not String.IsNullOrEmpty(strItemNo)) Then

                    'set the vlues on the screeen
                    txtItemNo.Text = clsGeneralMethods.CheckBarcode(strItemNo)

                    'displace by adding quantity by 1
                    txtCurrentQty.Focus()
                    Dim currentQty As Integer = CInt(txtCurrentQty.Value)
                    txtCurrentQty.Value = currentQty + 1

                Else
                    lblMessage.Text = "Barcode (" + strReceivedData + ") scanned is not in system..."
                    lblMessage.Visible = True
                End If

            Else
                ' Empty scan data waits one second before the scanner is re-enabled.
                System.Threading.Thread.Sleep(1000)
            End If

        Catch ex As Exception
            clsGeneralMethods.WriteToLogFile("ReceivedData", ex.Message)
            ' On any failure the scanner is reloaded with the same 2000 used at form load.
            scScanner.Unload()
            Application.DoEvents()
            scScanner.Load(2000)
        End Try

        scScanner.Enable()

    End Sub

#End Region

#Region " Frmae events "

    Private Sub frmStockTake_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        scScanner.Unload()
    End Sub

    Private Sub frmStockTake_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        scScanner.Load(2000)
        txtItemNo.Focus()
    End Sub

#End Region

#Region " Button "

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnItem.Click
        Dim formInventory As New frmInventorySelect
        formInventory.ShowDialog()

        ' A nonzero gItemID means an item was picked. The lookup below assumes it returns at least
        ' one row.
        If gItemID Then
            Dim rowItems As DataSet = ItemGetDatasetByItemID(gItemID)
            txtItemNo.Text = rowItems.Tables(0).Rows(0).Item("ItemNo")
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If (txtItemNo.Text = "") Then
            MsgBox("Please select an item", MsgBoxStyle.Exclamation, "Select Item")
            Exit Sub
        End If

        Dim blnStockTake As Boolean

        Try


            ' InventoryID comes from the last txtItemNo_ValueChanged lookup, not from the text at
            ' save time.
            blnStockTake = iStockTakeLevelInsert(InventoryID, _
                                                txtPreviousQty.Value, _
                                                txtCurrentQty.Value, _
                                                dtDateStamp.Value)

            ' Errors in this update are caught inside it, so they never reach the Catch below.
            UpdateQuantityInLocation(InventoryID, txtCurrentQty.Value)
            txtItemNo.Focus()

            'save the info to the stock take table
            'but also get the relevant data first

            Dim strAuditName As String = clsDbxUsers.GetName(gUserID)
            ' The audit row is stamped with Now, not the Date Stamp entered.
            clsDbiInventoryStockTake.Insert(Now, strAuditName, InventoryID, txtPreviousQty.Value, txtCurrentQty.Value, Now)


        Catch ex As Exception
            blnStockTake = False
            MsgBox("Error on StockTake Save: " & ex.Message, MsgBoxStyle.Exclamation, "Stock Take Save")
        Finally
            If blnStockTake = True Then
                lblMessage.Visible = True
                lblMessage.Text = "Stock Take is completed"
                txtItemNo.Text = ""
                txtPreviousQty.Value = 0
                txtCurrentQty.Value = 0
            Else
                lblMessage.Visible = True
                lblMessage.Text = "Stock Take cannot be completed."
            End If
        End Try

    End Sub

#End Region

#Region " Inventory "

    'Updates the inventory with the new stock take quantiy
    Private Sub UpdateQuantityInLocation(ByVal lngInventoryID As Long, ByVal intNewLevel As Integer)
        Dim sqlstr As String

        Try

            ' The counted quantity is written to both tables for the same InventoryID, so they
            ' hold the same level.
            sqlstr = "UPDATE iInventory " & _
            "SET " & _
            "InventoryInStockQty = " & intNewLevel & " " & _
            "WHERE InventoryID = " & lngInventoryID

            SQLExecuteNonQuery(sqlstr)

            sqlstr = "UPDATE iInventoryItemTracking " & _
                "SET " & _
                "Quantity = " & intNewLevel & " " & _
                "WHERE InventoryID = " & lngInventoryID

            SQLExecuteNonQuery(sqlstr)

        Catch ex As Exception

        End Try


    End Sub

    Private Sub txtItemNo_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtItemNo.ValueChanged
        Dim itemDS As DataSet = ItemGetDatasetByItemNo(txtItemNo.Text, False)
        Dim inventory As DataSet
        Dim itemID As Long
        Dim rowItemDS As DataSet
        Dim intPreviousLevel As Integer

        If itemDS.Tables(0).Rows.Count > 0 Then
            itemID = itemDS.Tables(0).Rows(0).Item("ItemID")

            If itemID > 0 Then
                rowItemDS = InventoryGetDatasetByItemIDSiteIDLocationID(itemID, gSiteID, gLocationID)

                If rowItemDS.Tables(0).Rows.Count > 0 Then
                    InventoryID = rowItemDS.Tables(0).Rows(0).Item("InventoryID")
                End If

                If InventoryID > 0 Then

                    inventory = InventoryGetDatasetByInventoryID(InventoryID)

                    If inventory.Tables(0).Rows.Count > 0 Then
                        intPreviousLevel = inventory.Tables(0).Rows(0).Item("InventoryInStockQty")

                        txtPreviousQty.Value = intPreviousLevel
                        ' The count can only be entered once an inventory row exists for this item
                        ' at gSiteID and gLocationID.
                        txtCurrentQty.Enabled = True
                    End If
                End If
            End If

        End If

    End Sub

#End Region

#Region " Numbers "

    Private Sub txtCurrentQty_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCurrentQty.GotFocus
        ' Selecting all lets a typed count replace the current value.
        txtCurrentQty.SelectAll()
    End Sub

#End Region


End Class
