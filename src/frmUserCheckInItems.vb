''' <summary>
''' Check-in, the counterpart of frmUserCheckOutItems: lists the stock still checked out (item number
''' filter), and checks a quantity of the chosen check-out back in: onto its tracking row's on-hand
''' quantity and off its checked-out quantity, logged in iInventoryCheckIn. The check-out is marked
''' returned once all of it is back.
''' </summary>
Public Class frmUserCheckInItems

    Private Sub frmUserCheckInItems_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The signed-in name is shown here and is later recorded as the person who checked the
        ' items in.
        lbl.Text = gFullName
        PopulateDG()
        txtItem.Focus()
    End Sub

    Private Sub PopulateDG()
        Try
            ' Lists each check-out not marked returned (NULL counts as not returned), earliest due
            ' date first, whose item number starts with the filter text. An empty filter matches
            ' all items, and % or _ typed in the filter act as LIKE wildcards.
            dg.DataSource = SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, _
                "SELECT iInventoryCheckOut.InventoryCheckOutID, iInventoryCheckOut.InventoryItemTrackingID, iInventoryItemTracking.InventoryID, iItem.ItemNo, " & _
                "iItem.ItemDescription, iInventoryItemTracking.SerialNumber, iInventoryCheckOut.InventoryCheckOutQuantity, iInventoryCheckOut.InventoryCheckOutFirstName, " & _
                "iInventoryCheckOut.InventoryCheckOutLastName, iInventoryCheckOut.InventoryCheckOutJobNo, iInventoryCheckOut.InventoryCheckOutDueDate FROM iInventoryCheckOut " & _
                "INNER JOIN iInventoryItemTracking ON iInventoryCheckOut.InventoryItemTrackingID = iInventoryItemTracking.InventoryItemTrackingID " & _
                "INNER JOIN iInventory ON iInventoryItemTracking.InventoryID = iInventory.InventoryID INNER JOIN iItem ON iInventory.ItemID = iItem.ItemID " & _
                "WHERE (ISNULL(iInventoryCheckOut.InventoryCheckOutIsReturn, 0) = 0) AND (iItem.ItemNo LIKE @ItemNo) ORDER BY iInventoryCheckOut.InventoryCheckOutDueDate", _
                New SqlParameter("@ItemNo", txtItem.Text & "%"))
            dg.DataBind()
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        With dg.DisplayLayout.Bands(0)
            ' The three ids stay in the row, hidden, because btnCheckIn_Click reads them.
            .Columns("InventoryCheckOutID").Hidden = True
            .Columns("InventoryItemTrackingID").Hidden = True
            .Columns("InventoryID").Hidden = True
            .Columns("ItemNo").Header.Caption = "Item No"
            .Columns("ItemDescription").Header.Caption = "Description"
            .Columns("SerialNumber").Header.Caption = "Serial No"
            .Columns("InventoryCheckOutQuantity").Header.Caption = "Qty Out"
            .Columns("InventoryCheckOutFirstName").Header.Caption = "First Name"
            .Columns("InventoryCheckOutLastName").Header.Caption = "Last Name"
            .Columns("InventoryCheckOutJobNo").Header.Caption = "Job"
            .Columns("InventoryCheckOutDueDate").Header.Caption = "Due"
        End With
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG()
    End Sub

    Private Sub dg_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg.AfterRowActivate
        ' Activating a row proposes checking all of it back in; the user may lower the quantity.
        If dg.ActiveRow IsNot Nothing Then txtQty.Value = dg.ActiveRow.Cells("InventoryCheckOutQuantity").Value
    End Sub

    Private Sub btnCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckIn.Click
        ' The message label is shown for every outcome, whether refusal, success or error.
        lblMessage.Visible = True
        If dg.ActiveRow Is Nothing Then
            lblMessage.Text = "Select a checked out item."
            Exit Sub
        End If
        ' For example, with 5 out, entering 3 passes, while 0 or 6 is refused with "between 1 and
        ' 5".
        Dim intOut As Integer = CInt(dg.ActiveRow.Cells("InventoryCheckOutQuantity").Value)
        Dim intQty As Integer = CInt(txtQty.Value)
        If intQty <= 0 OrElse intQty > intOut Then
            lblMessage.Text = "Qty to be checked in must be between 1 and " & intOut & "."
            Exit Sub
        End If

        Try
            Dim lngCheckOutID As Long = CLng(dg.ActiveRow.Cells("InventoryCheckOutID").Value)
            Dim lngTrackingID As Long = CLng(dg.ActiveRow.Cells("InventoryItemTrackingID").Value)
            Dim lngInventoryID As Long = CLng(dg.ActiveRow.Cells("InventoryID").Value)
            ' The tracking row is read fresh from the database, not from the grid, and NULL
            ' quantities count as 0.
            Dim drTracking As DataRow = clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryItemTrackingID(lngTrackingID).Tables(0).Rows(0)
            Dim intOnHand As Integer = If(IsDBNull(drTracking("Quantity")), 0, CInt(drTracking("Quantity")))
            Dim intCheckedOut As Integer = If(IsDBNull(drTracking("CheckOutQuantity")), 0, CInt(drTracking("CheckOutQuantity")))
            ' For example, with 10 on hand and 4 checked out, checking in 3 gives 13 on hand and 1
            ' checked out. Max keeps the checked-out count from going below 0 when it was already
            ' smaller than the amount returned.
            clsGeneralMethods.UpdateInventoryItemTrackingQty(lngTrackingID, intOnHand + intQty)
            clsGeneralMethods.UpdateInventoryItemTrackingCheckOutQty(lngTrackingID, Math.Max(0, intCheckedOut - intQty))
            ' The inventory total is refreshed only after both tracking updates, so it reflects
            ' them.
            clsGeneralMethods.UpdateInventoryTotalQty(lngInventoryID, clsGeneralMethods.GetInventoryTotalQty(lngInventoryID))

            ' The job id stays 0 unless the check-out's job number resolves to a positive id.
            Dim decJobID As Decimal? = 0
            Dim lngJobID As Long = clsGeneralMethods.getJobID(dg.ActiveRow.Cells("InventoryCheckOutJobNo").Value.ToString)
            If lngJobID > 0 Then decJobID = lngJobID
            ' The first and last names are joined with a space and trimmed, so a missing name
            ' leaves no stray space.
            clsDbiInventoryCheckIn.Insert(lngTrackingID, Now, txtNote.Text, intQty, gFullName, decJobID, _
                                          Trim(dg.ActiveRow.Cells("InventoryCheckOutFirstName").Value.ToString & " " & dg.ActiveRow.Cells("InventoryCheckOutLastName").Value.ToString))
            ' A full return closes the check-out and sets a return date. A partial return keeps it
            ' open with the quantity still out; for example, 5 out and 3 in leaves 2.
            If intQty = intOut Then
                clsDbiInventoryCheckOut.Update(lngCheckOutID, New SqlParameter("@InventoryCheckOutIsReturn", True), New SqlParameter("@InventoryCheckOutReturnDate", Now))
            Else
                clsDbiInventoryCheckOut.Update(lngCheckOutID, New SqlParameter("@InventoryCheckOutQuantity", intOut - intQty))
            End If
            lblMessage.Text = "Check In completed."
            txtNote.Text = ""
            ' Reloading drops a fully returned row or shows the reduced quantity.
            PopulateDG()
        Catch ex As Exception
            ' Each update is a separate call, so one that throws leaves the earlier writes in
            ' place and the grid is not reloaded.
            lblMessage.Text = "Check In cannot be made."
            MsgBox("btnCheckIn_Click: " & ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

End Class
