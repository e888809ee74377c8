' Lets the user pick a purchase order from a grid limited to a date range. On load, the range runs
' from the first day of the current month to now, and the grid is filled straight away. The search
' button refills the grid from the current range. The Select item stores the active row's ID in
' gPurchaseOrderID and closes the form, so the choice is still there after the form is gone.
Imports Infragistics.Win.UltraWinGrid

Public Class frmPurchaseOrderSelect
    Private frmParent As System.Windows.Forms.Form = Nothing

    Public Sub New(ByRef frm As Form)
        InitializeComponent()
        frmParent = frm
    End Sub
    Public Sub New()
        InitializeComponent()

    End Sub
    Private Sub frmPurchaseOrderSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The format string gives the first day of the current month as text, such as
            ' "01/05/2024" in May. Turning it back into a Date follows the current culture's date
            ' order.
            dtFrom.Value = Format(Now, "01/MM/yyyy")
            dtTo.Value = Now

            Me.PopulateDG()

        Catch ex As Exception
            MessageBox.Show("Error Loading Form " & ex.Message)
        End Try
    End Sub
    Private Sub PopulateDG()
        Dim ds As New DataSet
        Try

            ' The third argument is always False here, and the result is bound to the grid as a
            ' whole DataSet.
            ds = clsDbiPurchaseOrder.GetDataSet(dtFrom.Value, dtTo.Value, False)

            dg.DataSource = ds

            ' The navigator is shown only when the first table has at least one row, so an empty
            ' range hides it.
            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If

            ' This is reassigned after every rebind, so the navigator always points at the grid as
            ' it was just filled.
            gridNav.MyGrid = dg

        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' Columns are looked up by name, so each name here must match a column returned by
        ' GetDataSet.
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderNo").Width = 200
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderNo").Header.Caption = "PO Number"

        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderDateRequired").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderIsClosed").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderNote").Hidden = True


        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderDatePlaced").Header.Caption = "Date Ordered"
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderDatePlaced").Width = 150
        ' The order date is shown day first, for example 15/05/2024.
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderDatePlaced").Format = "dd/MM/yyyy"

        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderStatus").Hidden = True

        dg.DisplayLayout.Bands(0).Columns("iSupplierCompanyID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderRequisitioner").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderConfirmingTo").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderShipTo").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderShipvia").Hidden = True

        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderSupplierName").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderSupplierEmail").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderModified").Hidden = True

    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            Select Case e.Item.Group.Text
                Case "Purchase Order"
                    Select Case e.Item.Text
                        Case "Select"
                            gPurchaseOrderID = dg.ActiveRow.Cells("PurchaseOrderID").Value
                            ' A zero ID shows a prompt and keeps the form open instead of closing
                            ' it.
                            If gPurchaseOrderID = 0 Then
                                MessageBox.Show("Select a Purchase Order")
                            Else
                                Me.Close()
                            End If
                        Case "Exit"
                            Me.Close()
                    End Select
            End Select

        Catch ex As Exception
            MessageBox.Show("Error Saving " & ex.Message)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG()
    End Sub
End Class
