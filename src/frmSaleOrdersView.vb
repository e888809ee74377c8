Imports App.BusinessClass
Imports App.BusinessClass.ExceptionHandler
Imports App.BusinessClass.DatabaseFunctions
Imports App.BusinessClass.VariableDeclarations
Imports App.BusinessClass.BusinessObjects
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid
Imports System.IO

Public Class frmSaleOrdersView

    Private frmParent As Form = Nothing

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Sub New(ByRef frm As Form)

        ' This call is required by the designer.
        InitializeComponent()

        frmParent = frm
        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Resize"
    Private Sub ResizeSplitContainer()
        ' Runs on every Resize. An empty or missing setting counts as Nothing, and the splitter
        ' then takes the global only if that is nonzero. The stored text must convert with CInt.
        Dim newSetting As String = clsAppconfigSettings.ReadSetting("frmSaleOrdersView1")

        Dim oldSize As Integer

        If newSetting = Nothing Then
            If mdlFormsVariables.g_intSaleOrdersViewSplitterSize1 <> Nothing Then
                SplitContainer1.SplitterDistance = mdlFormsVariables.g_intSaleOrdersViewSplitterSize1
            End If
        Else
            ' The global wins over the stored setting. When it is nonzero, the setting is read but
            ' the old value is put back, so the stored value is applied only while the global is
            ' still zero.
            If mdlFormsVariables.g_intSaleOrdersViewSplitterSize1 = Nothing Then
                mdlFormsVariables.g_intSaleOrdersViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmSaleOrdersView1"))
            Else
                oldSize = mdlFormsVariables.g_intSaleOrdersViewSplitterSize1
                mdlFormsVariables.g_intSaleOrdersViewSplitterSize1 = CInt(clsAppconfigSettings.ReadSetting("frmSaleOrdersView1"))
                If mdlFormsVariables.g_intSaleOrdersViewSplitterSize1 <> oldSize Then
                    mdlFormsVariables.g_intSaleOrdersViewSplitterSize1 = oldSize
                End If
            End If
            SplitContainer1.SplitterDistance = mdlFormsVariables.g_intSaleOrdersViewSplitterSize1
        End If

        ' Same rules as the first splitter, keyed "frmSaleOrdersView2" for the horizontal
        ' filter/grid split.
        newSetting = clsAppconfigSettings.ReadSetting("frmSaleOrdersView2")

        If newSetting = Nothing Then
            If mdlFormsVariables.g_intSaleOrdersViewSplitterSize2 <> Nothing Then
                SplitContainer2.SplitterDistance = mdlFormsVariables.g_intSaleOrdersViewSplitterSize2
            End If
        Else
            If mdlFormsVariables.g_intSaleOrdersViewSplitterSize2 = Nothing Then
                mdlFormsVariables.g_intSaleOrdersViewSplitterSize2 = CInt(clsAppconfigSettings.ReadSetting("frmSaleOrdersView2"))
            Else
                oldSize = mdlFormsVariables.g_intSaleOrdersViewSplitterSize2
                mdlFormsVariables.g_intSaleOrdersViewSplitterSize2 = CInt(clsAppconfigSettings.ReadSetting("frmSaleOrdersView2"))
                If mdlFormsVariables.g_intSaleOrdersViewSplitterSize2 <> oldSize Then
                    mdlFormsVariables.g_intSaleOrdersViewSplitterSize2 = oldSize
                End If
            End If
            SplitContainer2.SplitterDistance = mdlFormsVariables.g_intSaleOrdersViewSplitterSize2
        End If


    End Sub

    ''' <summary>
    ''' Saves both splitter distances to the globals and to the settings, so later opens in this
    ''' session and in later sessions start from these sizes.
    ''' </summary>
    Private Sub frmSaleOrdersView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        mdlFormsVariables.g_intSaleOrdersViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmSaleOrdersView1", CStr(mdlFormsVariables.g_intSaleOrdersViewSplitterSize1))

        mdlFormsVariables.g_intSaleOrdersViewSplitterSize2 = SplitContainer2.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmSaleOrdersView2", CStr(mdlFormsVariables.g_intSaleOrdersViewSplitterSize2))
    End Sub

    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeSplitContainer()
    End Sub

#End Region

    Private Sub frmSaleOrdersView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load reads frmParent, so this form must be built with the constructor that takes the
        ' parent form.
        If frmParent.WindowState = FormWindowState.Maximized Then
            WindowState = FormWindowState.Maximized
            dg.Size = New Size(dg.Size.Width, frmParent.Size.Height - UltraGroupBox2.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        Else
            WindowState = FormWindowState.Normal
            dg.Size = New Size(dg.Size.Width, frmParent.Size.Height - UltraGroupBox2.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        End If

        PopulateDG(txtSaleOrderNo.Text, False)

    End Sub

    Private Sub PopulateDG(ByVal strSaleOrderNo As String, ByVal blnInactive As Boolean)
        Try
            Dim ds As New DataSet("SaleOrderItem")

            Dim ds_SaleOrder As DataSet = clsDatabaseFunctions.SaleOrderGetDataset(strSaleOrderNo, blnInactive)
            Dim ds_SaleOrderItem As DataSet = clsDatabaseFunctions.SaleOrderItemGetDataset()

            ' Copies are added because a DataTable can belong to only one DataSet.
            ds.Tables.Add(ds_SaleOrder.Tables(0).Copy)
            ds.Tables.Add(ds_SaleOrderItem.Tables(0).Copy)

            ' Table 0 becomes band 0 (orders) and table 1 becomes band 1 (item lines) under each
            ' order. The column indexes in dg_InitializeLayout depend on this order and on the
            ' column order the queries return.
            ' The lines are all orders' lines, so the relation makes no constraint: lines of orders
            ' the search leaves out are not shown.
            Dim relation As New DataRelation("SaleOrderItem", ds.Tables(0).Columns("SaleOrderID"), ds.Tables(1).Columns("SaleOrderID"), False)
            ds.Relations.Add(relation)
            dg.DataSource = ds

            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If

            ' Set after binding, and even when the navigator is hidden because no orders matched.
            gridNav.MyGrid = dg
        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Columns are addressed by position, not name. Band 0 column 0 is hidden but holds the ID that
    ''' Edit reads through Cells(0).
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' hide unwanted column
        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Sale Order No"
        dg.DisplayLayout.Bands(0).Columns(1).CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(2).Header.Caption = "Customer"
        dg.DisplayLayout.Bands(0).Columns(2).CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(3).Header.Caption = "Sale Order Date"
        dg.DisplayLayout.Bands(0).Columns(3).CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(4).Header.Caption = "Delivery Note"
        dg.DisplayLayout.Bands(0).Columns(4).CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(5).Header.Caption = "General Note"
        dg.DisplayLayout.Bands(0).Columns(5).CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(6).Header.Caption = "Sale Order Total"
        dg.DisplayLayout.Bands(0).Columns(6).CellActivation = Activation.Disabled


        'hide unwanted column
        dg.DisplayLayout.Bands(1).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(1).Columns(1).Hidden = True
        dg.DisplayLayout.Bands(1).Columns(2).Hidden = True
        dg.DisplayLayout.Bands(1).Columns(3).Header.Caption = "Item No"
        dg.DisplayLayout.Bands(1).Columns(3).CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(1).Columns(4).Header.Caption = "Description"
        dg.DisplayLayout.Bands(1).Columns(4).CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(1).Columns(5).Header.Caption = "Unit Price"
        ' "#0.00" gives two decimals and at least one integer digit, so 5 shows as 5.00 and 0.5 as
        ' 0.50.
        dg.DisplayLayout.Bands(1).Columns(5).Format = "#0.00"
        dg.DisplayLayout.Bands(1).Columns(5).CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(1).Columns(6).Header.Caption = "Qty"
        dg.DisplayLayout.Bands(1).Columns(6).CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(1).Columns(7).Header.Caption = "Total Price"
        dg.DisplayLayout.Bands(1).Columns(7).Format = "#0.00"
        dg.DisplayLayout.Bands(1).Columns(7).CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(1).Columns(8).Header.Caption = "Picked Qty"
        dg.DisplayLayout.Bands(1).Columns(8).CellActivation = Activation.Disabled

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG(txtSaleOrderNo.Text, chkInactive.Checked)
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        ' Matches on the displayed Text, not on Key, so renaming a caption in the designer stops
        ' that branch from running.
        Select Case e.Item.Group.Text
            Case Is = "Sale Order"
                Select Case e.Item.Text
                    Case "New"
                        ' New passes 0. Edit passes the active order's ID through the same global.
                        ApplicationVariables.gSaleOrderID = 0
                        Dim frm As New frmSaleOrderAddEdit
                        frm.ShowDialog()

                    Case Is = "Edit"
                        If dg.Rows.Count > 0 Then
                            ApplicationVariables.gSaleOrderID = dg.ActiveRow.Cells(0).Value
                            Dim frm As New frmSaleOrderAddEdit
                            frm.ShowDialog()
                        Else
                            MsgBox("There is no record.", MsgBoxStyle.Exclamation, "No Record")
                        End If
                    Case Is = "Import"
                        Me.OpenFile()
                End Select
        End Select

        ' Reloads after any item click, even a cancelled dialog. The inactive filter is always
        ' False here, whatever chkInactive shows.
        PopulateDG(txtSaleOrderNo.Text, False)
    End Sub

    Public Sub OpenFile()
        Dim myStream As Stream = Nothing
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.InitialDirectory = "c:\"
        openFileDialog1.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        ' FilterIndex is 1-based, so 2 selects "All files".
        openFileDialog1.FilterIndex = 2
        openFileDialog1.RestoreDirectory = True

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try
                myStream = openFileDialog1.OpenFile()
                If (myStream IsNot Nothing) Then
                    MsgBox("reading from excel")
                End If
            Catch Ex As Exception
                MessageBox.Show("Cannot read file from disk. Original error: " & Ex.Message)
            Finally
                ' Check this again, since we need to make sure we didn't throw an exception on open.
                If (myStream IsNot Nothing) Then
                    myStream.Close()
                End If
            End Try
        End If
    End Sub
End Class
