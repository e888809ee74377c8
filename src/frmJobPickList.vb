''' <summary>
''' The pick list of job gJobID: each item its tasks need, how many and how many have been issued to
''' the job. Pick takes the "To Pick" quantities from the stock of the current site (gSiteID) and
''' issues them to the job; serial-tracked items are picked by serial number. Opened for a pick
''' request (key g_guidRequestPickingKey) it lists the request's items and records them as picked.
''' </summary>
Public Class frmJobPickList

    Private m_blnIsRequest As Boolean

    Public Sub New(ByVal blnIsRequest As Boolean)
        InitializeComponent()
        m_blnIsRequest = blnIsRequest
    End Sub

    Private Sub frmJobPickList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Pick List - Job " & clsDbiJob.GetNumber(gJobID)
        PopulateDG()
    End Sub

    ''' <summary>
    ''' For a request, Required is what the request asks and Picked what has been picked for it.
    ''' </summary>
    Private Sub PopulateDG()
        Try
            Dim dt As DataTable = clsDbilnkTaskItems.GetTaskItemPickListDataset(gJobID, True).Tables(0)
            dt.Columns.Add("Picked", GetType(Integer))
            dt.Columns.Add("To Pick", GetType(Integer))
            For Each dr As DataRow In dt.Select()
                Dim lngItemID As Long = CLng(dr("ItemID"))
                Dim intPicked As Integer
                If m_blnIsRequest Then
                    dr("lnkTaskItemsQuantity") = clsDbiRequestPicking.GetRequestedQty(g_guidRequestPickingKey, lngItemID)
                    If CInt(dr("lnkTaskItemsQuantity")) = 0 Then
                        dt.Rows.Remove(dr)
                        Continue For
                    End If
                    intPicked = RequestPickedQty(lngItemID)
                Else
                    clsDbiJobItem.GetQuantity(gJobID, lngItemID, intPicked)
                End If
                dr("Picked") = intPicked
                dr("To Pick") = Math.Max(0, CInt(dr("lnkTaskItemsQuantity")) - intPicked)
            Next
            dg.DataSource = dt.DataSet
            dg.DataBind()
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        With dg.DisplayLayout.Bands(0)
            For Each strKey As String In New String() {"ItemNo", "ItemDescription", "ItemTrackedBySerialNumber", "lnkTaskItemsQuantity", "Picked"}
                .Columns(strKey).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            Next
            .Columns("JobID").Hidden = True
            .Columns("ItemID").Hidden = True
            .Columns("ItemNo").Header.Caption = "Item No"
            .Columns("ItemDescription").Header.Caption = "Description"
            .Columns("ItemTrackedBySerialNumber").Header.Caption = "Serial"
            .Columns("lnkTaskItemsQuantity").Header.Caption = "Required"
        End With
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Select Case e.Item.Key
            Case "Pick"
                Pick()
            Case "Exit"
                Me.Close()
        End Select
    End Sub

    Private Sub Pick()
        Dim strNotPicked As String = ""
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In dg.Rows
            Dim intQty As Integer = If(IsDBNull(row.Cells("To Pick").Value), 0, CInt(row.Cells("To Pick").Value))
            If intQty <= 0 Then Continue For
            Dim lngItemID As Long = CLng(row.Cells("ItemID").Value)
            If Equals(row.Cells("ItemTrackedBySerialNumber").Value, True) Then
                gInventoryID = clsDbiInventory.GetInventoryID(lngItemID, gSiteID)
                Dim frmSerial As New frmSerialNumberSelect
                frmSerial.Text = "Serial Numbers - " & row.Cells("ItemNo").Value.ToString
                frmSerial.ShowDialog()
                For Each strSerial As String In Split(g_strSerialNumber, "::")
                    If strSerial <> "" AndAlso Not PickItem(lngItemID, strSerial, 1) Then strNotPicked &= row.Cells("ItemNo").Value.ToString & " " & strSerial & vbCrLf
                Next
            ElseIf Not PickItem(lngItemID, "", intQty) Then
                strNotPicked &= row.Cells("ItemNo").Value.ToString & vbCrLf
            End If
        Next
        clsDbilnkTaskItems.UpdatePickedQty(gJobID)
        If strNotPicked <> "" Then MessageBox.Show("Not enough stock in one place at this site for:" & vbCrLf & strNotPicked, "Pick List", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        PopulateDG()
    End Sub

    ''' <summary>
    ''' Issues intQty of the item (the serial strSerial when given) from its stock at the site to the
    ''' job, and counts it picked on the request. False when no tracking row holds enough.
    ''' </summary>
    Private Function PickItem(ByVal lngItemID As Long, ByVal strSerial As String, ByVal intQty As Integer) As Boolean
        If Not IssueToJob(clsDbiInventory.GetInventoryID(lngItemID, gSiteID), lngItemID, strSerial, intQty, "Job pick list") Then Return False
        If m_blnIsRequest Then RecordRequestPick(lngItemID, intQty)
        Return True
    End Function

    ''' <summary>
    ''' Takes intQty off one tracking row of stock record lngInventoryID that holds enough (the row of
    ''' serial strSerial when one is given), logs the removal with strNote and issues it to job gJobID
    ''' with the row's serial number. False when no row holds enough. Also used by frmInventorySelect.
    ''' </summary>
    Friend Shared Function IssueToJob(ByVal lngInventoryID As Long, ByVal lngItemID As Long, ByVal strSerial As String, ByVal intQty As Integer, ByVal strNote As String) As Boolean
        For Each dr As DataRow In clsDatabaseFunctions.InventoryItemTrackingGetDatasetByInventoryID(lngInventoryID).Tables(0).Rows
            Dim intInStock As Integer = If(IsDBNull(dr("Quantity")), 0, CInt(dr("Quantity")))
            If intInStock < intQty OrElse (strSerial <> "" AndAlso dr("SerialNumber").ToString <> strSerial) Then Continue For

            Dim lngTrackingID As Long = CLng(dr("InventoryItemTrackingID"))
            strSerial = dr("SerialNumber").ToString
            clsGeneralMethods.UpdateInventoryItemTrackingQty(lngTrackingID, intInStock - intQty)
            clsGeneralMethods.UpdateInventoryTotalQty(lngInventoryID, clsGeneralMethods.GetInventoryTotalQty(lngInventoryID))
            clsDbiInventoryRemove.Insert(Now, gFullName, lngTrackingID, intQty, "", "", clsGeneralMethods.getSiteName(gSiteID), _
                                         clsGeneralMethods.getLocationName(clsDbiInventory.GetLocationIDByInventoryID(lngInventoryID)), _
                                         clsDbiJob.GetNumber(gJobID), strNote)
            clsDbiJobItem.Insert(gJobID, lngItemID, intQty, If(strSerial = "", Nothing, strSerial))
            Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' What has been picked so far for the item on the request; 0 when nothing.
    ''' </summary>
    Private Function RequestPickedQty(ByVal lngItemID As Long) As Integer
        For Each dr As DataRow In clsDbiRequestPicking.GetDataSet(clsDbiRequestPicking.GetID(g_guidRequestPickingKey, lngItemID)).Tables(0).Rows
            Return CInt(Val(dr("RequestPickingQtyPicked").ToString))
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Adds intQty to the request line's picked quantity; once it reaches the requested quantity the
    ''' line is complete, picked now by the current user.
    ''' </summary>
    Private Sub RecordRequestPick(ByVal lngItemID As Long, ByVal intQty As Integer)
        Dim guidID As Guid = clsDbiRequestPicking.GetID(g_guidRequestPickingKey, lngItemID)
        If guidID = Guid.Empty Then Exit Sub
        Dim intPicked As Integer = RequestPickedQty(lngItemID) + intQty
        If intPicked >= clsDbiRequestPicking.GetRequestedQty(g_guidRequestPickingKey, lngItemID) Then
            clsDbiRequestPicking.Update(guidID, New SqlParameter("@RequestPickingQtyPicked", intPicked.ToString), New SqlParameter("@RequestPickingIsComplete", True), _
                                        New SqlParameter("@RequestPickingCompleteDate", Now), New SqlParameter("@RequestPickingPickedBy", gContactID))
        Else
            clsDbiRequestPicking.Update(guidID, New SqlParameter("@RequestPickingQtyPicked", intPicked.ToString))
        End If
    End Sub

End Class
