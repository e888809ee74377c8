''' <summary>
''' Returns items of job gJobID to stock at the current site (gSiteID): the "Return Qty" of each job
''' item goes back onto the item's stock there (onto its serial number's row for a serial), comes off
''' the job item and is logged as a return.
''' </summary>
Public Class frmJobReturnList

    Private Sub frmJobReturnList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Return Items - Job " & clsDbiJob.GetNumber(gJobID)
        PopulateDG()
    End Sub

    ''' <summary>
    ''' The added "Return Qty" column starts empty on every row, so each call, including the one
    ''' after a return, clears what was typed.
    ''' </summary>
    Private Sub PopulateDG()
        Try
            Dim ds As DataSet = clsDbiJobItem.GetJobItemDataset(gJobID)
            ds.Tables(0).Columns.Add("Return Qty", GetType(Integer))
            dg.DataSource = ds
            dg.DataBind()
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' "Return Qty" is not in this list, so it stays editable while the other shown columns are
    ''' read-only.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        With dg.DisplayLayout.Bands(0)
            For Each strKey As String In New String() {"ItemNo", "ItemDescription", "JobItemQty", "JobItemSerial"}
                .Columns(strKey).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            Next
            .Columns("JobItemID").Hidden = True
            .Columns("JobID").Hidden = True
            .Columns("ItemAltNo").Hidden = True
            .Columns("ItemNo").Header.Caption = "Item No"
            .Columns("ItemDescription").Header.Caption = "Description"
            .Columns("JobItemQty").Header.Caption = "Quantity"
            .Columns("JobItemSerial").Header.Caption = "Serial No"
        End With
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Select Case e.Item.Key
            Case "Return"
                ReturnItems()
            Case "Exit"
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Rows are handled one at a time. A row that fails is listed in strNotReturned and skipped,
    ''' and rows already returned stay returned.
    ''' </summary>
    Private Sub ReturnItems()
        Dim strNotReturned As String = ""
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In dg.Rows
            ' A blank, zero or negative Return Qty leaves the row untouched.
            Dim intQty As Integer = If(IsDBNull(row.Cells("Return Qty").Value), 0, CInt(row.Cells("Return Qty").Value))
            If intQty <= 0 Then Continue For
            Dim lngJobItemID As Long = CLng(row.Cells("JobItemID").Value)
            Dim intJobQty As Integer = CInt(row.Cells("JobItemQty").Value)
            Dim strSerial As String = row.Cells("JobItemSerial").Value.ToString
            ' The item is read back from the job item to find its stock record at the current
            ' site; a 0 from GetInventoryID fails the row below.
            Dim lngItemID As Long = CLng(clsDatabaseFunctions.JobItemGetDatasetByJobItemID(lngJobItemID).Tables(0).Rows(0)("ItemID"))
            Dim lngInventoryID As Long = clsDbiInventory.GetInventoryID(lngItemID, gSiteID)

            ' OrElse keeps this order: the tracking row is inserted only after the quantity and
            ' stock checks pass. An insert returning 0 also counts as a failure, so that job item
            ' is left unchanged and no return is logged.
            If intQty > intJobQty OrElse lngInventoryID = 0 OrElse _
               clsGeneralMethods.InsertInventoryItemTracking(lngInventoryID, strSerial <> "", False, False, False, strSerial, clsGeneralMethods.getPalletID(""), _
                                                             clsGeneralMethods.getLotID(""), "", intQty, 0) = 0 Then
                strNotReturned &= row.Cells("ItemNo").Value.ToString & " " & strSerial & vbCrLf
                Continue For
            End If
            ' Example: the job holds 4. Returning 4 deletes the job item; returning 1 leaves it at
            ' 3.
            If intQty = intJobQty Then
                clsDbiJobItem.Delete(lngJobItemID)
            Else
                clsDatabaseFunctions.JobItemQtyUpdate(lngJobItemID, intJobQty - intQty)
            End If
            clsDbiReturnItem.Insert(Now, gContactID, gJobID, lngInventoryID, strSerial, intQty)
        Next
        ' Runs once after the loop, even when no row was returned.
        clsDbilnkTaskItems.UpdatePickedQty(gJobID)
        If strNotReturned <> "" Then MessageBox.Show("These could not be returned (more than the job holds, or no stock of the item at this site):" & vbCrLf & strNotReturned, _
                                                     "Return Items", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ' Rebinding shows the reduced job items and clears every Return Qty.
        PopulateDG()
    End Sub

End Class
