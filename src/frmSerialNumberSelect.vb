''' <summary>
''' Picks serial numbers in stock on the stock row gInventoryID. Select leaves the chosen serials in
''' g_strSerialNumber, several joined by "::"; Exit leaves it empty.
''' </summary>
Public Class frmSerialNumberSelect

    Private Sub frmSerialNumberSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first, so closing by Exit or by the window's close box hands the caller an empty
        ' g_strSerialNumber.
        g_strSerialNumber = ""
        Try
            ' Only tracking rows with a positive quantity and a non-blank serial are offered,
            ' sorted by serial. The single column returned is the one SelectSerialNumbers reads.
            dg.DataSource = SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, _
                "SELECT SerialNumber FROM iInventoryItemTracking WHERE (InventoryID = @InventoryID) AND (Quantity > 0) " & _
                "AND (ISNULL(SerialNumber, '') <> '') ORDER BY SerialNumber", New SqlParameter("@InventoryID", gInventoryID))
            dg.DataBind()
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.Bands(0).Columns("SerialNumber").Header.Caption = "Serial Number"
    End Sub

    Private Sub dg_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dg.DoubleClickRow
        ' A double-click takes the same path as the Select item, so a multi-row selection is
        ' returned whole, not only the clicked row.
        SelectSerialNumbers()
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        ' Item keys are matched exactly; any other key does nothing.
        Select Case e.Item.Key
            Case "Select"
                SelectSerialNumbers()
            Case "Exit"
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' The selected rows, or the active row when none is selected.
    ''' </summary>
    Private Sub SelectSerialNumbers()
        Dim lstSerials As New List(Of String)
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In dg.Selected.Rows
            lstSerials.Add(row.Cells("SerialNumber").Value.ToString)
        Next
        If lstSerials.Count = 0 AndAlso dg.ActiveRow IsNot Nothing Then lstSerials.Add(dg.ActiveRow.Cells("SerialNumber").Value.ToString)
        If lstSerials.Count = 0 Then
            MessageBox.Show("Select a Serial Number")
            Exit Sub
        End If
        ' For example, selected rows A12 and B7 give "A12::B7", while a single row gives its
        ' serial with no separator.
        g_strSerialNumber = String.Join("::", lstSerials)
        ' The form closes only after a serial has been stored, so the caller sees either the
        ' joined serials or, after Exit, an empty string.
        Me.Close()
    End Sub

End Class
