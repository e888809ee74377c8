' Shows purchase orders in a two-level grid, with each order's item lines beneath it, filtered by
' PO number, a closed flag, item number and item description. Load applies the user's menu
' privileges to the side bar, sizes the grid from the parent form and fills the grid. Search and
' every side bar click refill it with the current filter values. Side bar items and the KeyDown
' handler pass the selected order to the dialogs through the shared gPurchaseOrderID global.
' Splitter positions live in globals and app settings; they are read on every resize and written
' on close.
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinExplorerBar

Public Class frmPurchaseOrdersView
    ''' <summary>
    ''' Parent form whose window state and height Load copies. Only the first constructor sets it.
    ''' </summary>
    Dim frmParent As System.Windows.Forms.Form = Nothing

    ''' <summary>
    ''' Load reads frmParent.WindowState and frmParent.Size, so this is the constructor that gives
    ''' Load a parent to read.
    ''' </summary>
    Public Sub New(ByRef frm As System.Windows.Forms.Form)
        InitializeComponent()
        Me.frmParent = frm
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on every Resize of this form, so it must be cheap. It only reapplies each splitter's
    ''' stored distance and never measures the controls.
    ''' </summary>
    Private Sub ResizeSplitContainer()
        ' With no saved setting, a nonzero global from earlier in the session is applied. A zero
        ' global leaves the designer's distance in place.
        If clsAppconfigSettings.ReadSetting("frmPurchaseOrdersView1") = Nothing Then
            If g_intPurchaseOrdersViewSplitterSize1 <> 0 Then
                SplitContainer1.SplitterDistance = g_intPurchaseOrdersViewSplitterSize1
            End If
        Else
            ' The saved setting seeds the global only while it is still 0. Once it is set, the
            ' in-memory value wins over the setting, because any difference is reverted.
            If g_intPurchaseOrdersViewSplitterSize1 = 0 Then
                g_intPurchaseOrdersViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmPurchaseOrdersView1")
            Else
                ' Example: global 250 and setting 300. The global becomes 300, differs from x, and
                ' goes back to 250, so 250 is applied.
                Dim x As Integer = g_intPurchaseOrdersViewSplitterSize1
                g_intPurchaseOrdersViewSplitterSize1 = clsAppconfigSettings.ReadSetting("frmPurchaseOrdersView1")
                If g_intPurchaseOrdersViewSplitterSize1 <> x Then
                    g_intPurchaseOrdersViewSplitterSize1 = x
                End If
            End If
            SplitContainer1.SplitterDistance = g_intPurchaseOrdersViewSplitterSize1
        End If

        ' The second splitter follows the same rules as the first, with its own setting key and
        ' global.
        If clsAppconfigSettings.ReadSetting("frmPurchaseOrdersView2") = Nothing Then
            If g_intPurchaseOrdersViewSplitterSize2 <> 0 Then
                SplitContainer2.SplitterDistance = g_intPurchaseOrdersViewSplitterSize2
            End If
        Else
            If g_intPurchaseOrdersViewSplitterSize2 = 0 Then
                g_intPurchaseOrdersViewSplitterSize2 = clsAppconfigSettings.ReadSetting("frmPurchaseOrdersView2")
            Else
                Dim x As Integer = g_intPurchaseOrdersViewSplitterSize2
                g_intPurchaseOrdersViewSplitterSize2 = clsAppconfigSettings.ReadSetting("frmPurchaseOrdersView2")
                If g_intPurchaseOrdersViewSplitterSize2 <> x Then
                    g_intPurchaseOrdersViewSplitterSize2 = x
                End If
            End If
            SplitContainer2.SplitterDistance = g_intPurchaseOrdersViewSplitterSize2
        End If
    End Sub

    Private Sub frmPurchaseOrdersView_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The global is updated as well as the setting, so a form reopened in the same session
        ' restores this distance through ResizeSplitContainer.
        g_intPurchaseOrdersViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmPurchaseOrdersView1", g_intPurchaseOrdersViewSplitterSize1)

        g_intPurchaseOrdersViewSplitterSize2 = SplitContainer2.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmPurchaseOrdersView2", g_intPurchaseOrdersViewSplitterSize2)
    End Sub

    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub

    ''' <summary>
    ''' Each returned row names a side bar group and, optionally, one item in it. It sets the
    ''' group's Enabled and Visible flags and that item's Visible flag for this form and the user's
    ''' privilege.
    ''' </summary>
    Private Sub MenuPrivilege()
        Try
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)

            ' Index 2 is the upper bound in VB, so the array holds the three parameters.
            Dim oParam(2) As SqlParameter
            oParam(0) = New SqlParameter("@FormMenuName", Me.Name)
            oParam(1) = New SqlParameter("@PrivilegeID", g_lngPrivilegeID)
            oParam(2) = New SqlParameter("@FormMenuIsActive", True)
            Dim ds As DataSet = clsDbxFormMenu.GetDataSet(oParam)

            Dim g, c As String

            ' If several rows name the same group, the last row's group flags win.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                g = ds.Tables(0).Rows(i)("FormMenuParent")
                c = ds.Tables(0).Rows(i)("FormMenuChild")

                Me.UltraExplorerBar1.Groups(g).Enabled = ds.Tables(0).Rows(i)("FormMenuParentEnable")
                Me.UltraExplorerBar1.Groups(g).Visible = ds.Tables(0).Rows(i)("FormMenuParentVisible")

                ' A row with an empty child name changes only the group.
                If Not String.IsNullOrEmpty(c) Then
                    Me.UltraExplorerBar1.Groups(g).Items(c).Visible = ds.Tables(0).Rows(i)("FormMenuChildVisible")
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmPurchaseOrdersView_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        MenuPrivilege()

        ' Both branches size the grid the same way. Example: parent height 800 and group box
        ' height 120 give a grid height of 800 - 120 - 130 = 550. The navigator then sits 5 px
        ' below the grid's bottom edge.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
            Me.dg.Size = New Size(Me.dg.Size.Width, frmParent.Size.Height - Me.UltraGroupBox2.Height - 130)
            Me.gridNav.Location = New Point(Me.dg.Location.X, Me.dg.Location.Y + Me.dg.Height + 5)
        Else
            Me.WindowState = FormWindowState.Normal
            Me.dg.Size = New Size(Me.dg.Size.Width, frmParent.Size.Height - Me.UltraGroupBox2.Height - 130)
            Me.gridNav.Location = New Point(Me.dg.Location.X, Me.dg.Location.Y + Me.dg.Height + 5)
        End If

        ' KeyPreview lets the form's KeyDown see F-keys even when a child control has focus.
        Me.KeyPreview = True

        ' Called once, before the first query, so the first fill shows data after it has run.
        clsDbiPurchaseOrderItem.CorrectReceivedItems()
        PopulateDG(Me.txtPONo.Text, Me.chkIsClosed.Checked, Me.txtItemNumber.Text, Me.txtItemDescription.Text)
    End Sub

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        PopulateDG(Me.txtPONo.Text, Me.chkIsClosed.Checked, Me.txtItemNumber.Text, Me.txtItemDescription.Text)
    End Sub

#Region "explorerbar"
    ''' <summary>
    ''' The chosen order travels to each dialog through the global gPurchaseOrderID, which is 0 for
    ''' a new order. The dialogs are modal, so the refill at the end runs only after they close.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(sender As Object, e As ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Select Case e.Item.Group.Text
            Case "Purchase Order"
                Select Case e.Item.Text
                    Case "New"
                        gPurchaseOrderID = 0
                        Dim frm As New frmPurchaseOrderAddEdit()
                        frm.ShowDialog()
                    Case "Edit"
                        If dg.Rows.Count > 0 Then
                            ' Cells(0) is the first column of the active row, which in the order
                            ' band is PurchaseOrderID.
                            gPurchaseOrderID = dg.ActiveRow.Cells(0).Value
                            Dim frm As New frmPurchaseOrderAddEdit
                            frm.ShowDialog()
                        Else
                            MsgBox("There is no record.", MsgBoxStyle.Exclamation, "No Record")
                        End If
                    Case "Preview"
                        If dg.Rows.Count > 0 Then
                            gPurchaseOrderID = dg.ActiveRow.Cells(0).Value
                            ' One registered company name selects a different report file. Every
                            ' other value uses the default report.
                            If clsDatabaseFunctions.ConfigurationGetValue("Registered Company") = "Torrerio" Then
                                gRptFileName = "\Reports\rpt_SM_PurchaseOrder.rpt"
                            Else
                                gRptFileName = "\Reports\rptPurchaseOrder1.rpt"
                            End If
                            Dim frm As New frmReportsViewer
                            frm.ShowDialog()
                        Else
                            MsgBox("There is no record.", MsgBoxStyle.Exclamation, "No Record")
                        End If
                    Case "MYOB"
                        ' The last menu item opens its dialog with no order selected.
                        gPurchaseOrderID = 0
                        Dim frm As New frmMYOBPurchaseOrder
                        frm.ShowDialog()
                End Select
        End Select

        ' Every click on any item ends here, so the grid shows changes made in the dialogs, using
        ' the filter boxes' current text.
        PopulateDG(Me.txtPONo.Text, Me.chkIsClosed.Checked, Me.txtItemNumber.Text, Me.txtItemDescription.Text)
    End Sub

    ''' <summary>
    ''' F1 and F2 run the side bar's New and Edit, as the filter box says, while the user may see them.
    ''' </summary>
    Private Sub frmPurchaseOrdersView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim item As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = clsGeneralMethods.SideBarKeyItem(UltraExplorerBar1.Groups("Purchase Order"), e.KeyCode)
        ' Calling the click handler directly gives the key the same checks and the same grid
        ' refill as a mouse click.
        If item IsNot Nothing Then UltraExplorerBar1_ItemClick(UltraExplorerBar1, New Infragistics.Win.UltraWinExplorerBar.ItemEventArgs(item))
    End Sub
#End Region

#Region "custom"

    Private Sub PopulateDG(ByVal strPurchaseOrderNo As String, ByVal blnIsClosed As Boolean, ByVal strItemNo As String, ByVal strItemDescription As String)
        Try

            ' Orders and items are fetched with the same PO number and closed filter, so the two
            ' tables describe the same set of orders.
            Dim ds As New DataSet("PurchaseOrderItem")
            Dim dsPurchaseOrder As DataSet = clsDatabaseFunctions.PurchaseOrderGetDataset(strPurchaseOrderNo, blnIsClosed)
            Dim dsPurchaseOrderItem As DataSet = clsDatabaseFunctions.PurchaseOrderItemGetDataset(strPurchaseOrderNo, blnIsClosed, strItemNo, strItemDescription)

            ' Columns.Add with only a name creates a String column. Received quantities are
            ' therefore stored and shown as text.
            dsPurchaseOrderItem.Tables(0).Columns.Add("Received")

            Dim strPurchaseOrderNo1 As String, strItemID As Long

            ' GetReceivedQuantity is called once per item row, so the cost grows with the number
            ' of lines returned.
            For i As Integer = 0 To dsPurchaseOrderItem.Tables(0).Rows.Count - 1
                strPurchaseOrderNo1 = dsPurchaseOrderItem.Tables(0).Rows(i)("PurchaseOrderNo")
                strItemID = dsPurchaseOrderItem.Tables(0).Rows(i)("ItemID")
                dsPurchaseOrderItem.Tables(0).Rows(i)("Received") = clsDbiInventoryReceive.GetReceivedQuantity(strPurchaseOrderNo1, strItemID)
            Next

            ' The tables are copied because a DataTable can belong to only one DataSet at a time.
            ds.Tables.Add(dsPurchaseOrder.Tables(0).Copy)
            ds.Tables.Add(dsPurchaseOrderItem.Tables(0).Copy)

            ' The relation also adds a foreign key constraint. An item row whose PurchaseOrderID
            ' has no order row makes Relations.Add throw, and the catch below reports it.
            Dim relParentChild As New DataRelation("PurchaseOrderItem", ds.Tables(0).Columns("PurchaseOrderID"), _
                        ds.Tables(1).Columns("PurchaseOrderID"))

            ds.Relations.Add(relParentChild)
            ' Setting DataSource raises InitializeLayout, which formats band 0 (orders) and band 1
            ' (items reached through the relation).
            Me.dg.DataSource = ds

            ' The navigator is shown only when at least one order row came back.
            If ds.Tables(0).Rows.Count > 0 Then
                Me.gridNav.Visible = True
            Else
                Me.gridNav.Visible = False
            End If

            ' When an item filter is given, every order is expanded so the matching lines are
            ' visible without clicking.
            If Not String.IsNullOrEmpty(strItemNo) Or Not String.IsNullOrEmpty(strItemDescription) Then
                Me.dg.Rows.ExpandAll(True)
            End If

            ' The navigator is pointed at the grid after the new data is bound.
            Me.gridNav.MyGrid = Me.dg
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Every column named here must exist in the bound tables, or the layout step throws. Band 1
    ''' columns come from the item query plus the added Received column.
    ''' </summary>
    Private Sub dg_InitializeLayout(sender As Object, e As InitializeLayoutEventArgs) Handles dg.InitializeLayout

        With Me.dg
            .DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Rounded4

            .DisplayLayout.Bands(0).Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
            .DisplayLayout.Bands(0).Columns("PurchaseOrderID").Hidden = True
            .DisplayLayout.Bands(0).Columns("PurchaseOrderNo").Header.Caption = "PO No"
            .DisplayLayout.Bands(0).Columns("PurchaseOrderNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .DisplayLayout.Bands(0).Columns("PurchaseOrderDatePlaced").Header.Caption = "Date Placed"
            .DisplayLayout.Bands(0).Columns("PurchaseOrderDatePlaced").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .DisplayLayout.Bands(0).Columns("PurchaseOrderDatePlaced").Format = "dd/MM/yyyy HH:mm"
            .DisplayLayout.Bands(0).Columns("PurchaseOrderDateRequired").Header.Caption = "Date Required"
            .DisplayLayout.Bands(0).Columns("PurchaseOrderDateRequired").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .DisplayLayout.Bands(0).Columns("PurchaseOrderStatus").Header.Caption = "Status"
            .DisplayLayout.Bands(0).Columns("PurchaseOrderStatus").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .DisplayLayout.Bands(0).Columns("PurchaseOrderRequisitioner").Hidden = True
            .DisplayLayout.Bands(0).Columns("PurchaseOrderConfirmingTo").Hidden = True
            .DisplayLayout.Bands(0).Columns("PurchaseOrderShipTo").Hidden = True
            .DisplayLayout.Bands(0).Columns("PurchaseOrderShipvia").Hidden = True
            .DisplayLayout.Bands(0).Columns("PurchaseOrderNote").Hidden = True
            .DisplayLayout.Bands(0).Columns("PurchaseOrderIsClosed").Header.Caption = "Closed"

            .DisplayLayout.Bands(1).Columns("PurchaseOrderNo").Hidden = True
            .DisplayLayout.Bands(1).Columns("PurchaseOrderItemID").Hidden = True
            .DisplayLayout.Bands(1).Columns("PurchaseOrderID").Hidden = True
            .DisplayLayout.Bands(1).Columns("ItemID").Hidden = True
            .DisplayLayout.Bands(1).Columns("ItemNo").Header.Caption = "Item No"
            .DisplayLayout.Bands(1).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .DisplayLayout.Bands(1).Columns("ItemNo").Width = 200
            .DisplayLayout.Bands(1).Columns("ItemDescription").Header.Caption = "Description"
            .DisplayLayout.Bands(1).Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .DisplayLayout.Bands(1).Columns("PurchaseOrderItemQty").Header.Caption = "Qty"
            .DisplayLayout.Bands(1).Columns("PurchaseOrderItemQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .DisplayLayout.Bands(1).Columns("PurchaseOrderItemQty").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .DisplayLayout.Bands(1).Columns("PurchaseOrderItemQty").Width = 100
            ' The stored received quantity is hidden; the Received column computed in PopulateDG
            ' is shown instead.
            .DisplayLayout.Bands(1).Columns("PurchaseOrderItemReceivedQty").Hidden = True
            .DisplayLayout.Bands(1).Columns("Received").Header.Caption = "Received Qty"
            .DisplayLayout.Bands(1).Columns("Received").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            .DisplayLayout.Bands(1).Columns("Received").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
            .DisplayLayout.Bands(1).Columns("Received").Width = 100
        End With

    End Sub

#End Region


End Class
