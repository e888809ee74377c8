Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient

Public Class frmItemsView

#Region " Local Variables "
    Dim frmParent As Form = Nothing

#End Region 'Local Variables

#Region "Splitter"

    Private Sub ResizeSplitContainer()
        Dim intPreviousSize As Integer
        ' A splitter distance read from settings is used only while the global for it is still 0.
        ' Once the global is set, it wins over the stored value for the rest of the session.
        ' intPreviousSize only holds the previous global so that it can be put back.
        If clsAppconfigSettings.ReadSetting("frmItemsView1") = Nothing Then
            If g_intItemsViewSplitterSize1 <> 0 Then
                ' With no stored setting, a global of 0 leaves the designer distance (692) in
                ' place.
                SplitContainer1.SplitterDistance = g_intItemsViewSplitterSize1
            End If
        Else
            If g_intItemsViewSplitterSize1 = 0 Then
                g_intItemsViewSplitterSize1 = CType(clsAppconfigSettings.ReadSetting("frmItemsView1"), Integer)
            Else
                intPreviousSize = g_intItemsViewSplitterSize1
                g_intItemsViewSplitterSize1 = CType(clsAppconfigSettings.ReadSetting("frmItemsView1"), Integer)
                If g_intItemsViewSplitterSize1 <> intPreviousSize Then
                    g_intItemsViewSplitterSize1 = intPreviousSize
                End If
            End If
            SplitContainer1.SplitterDistance = g_intItemsViewSplitterSize1
        End If

        ' The second splitter follows the same rules, using its own setting key and global.
        If clsAppconfigSettings.ReadSetting("frmItemsView2") = Nothing Then
            If g_intItemsViewSplitterSize2 <> 0 Then
                SplitContainer2.SplitterDistance = g_intItemsViewSplitterSize2
            End If
        Else
            If g_intItemsViewSplitterSize2 = 0 Then
                g_intItemsViewSplitterSize2 = CType(clsAppconfigSettings.ReadSetting("frmItemsView2"), Integer)
            Else
                intPreviousSize = g_intItemsViewSplitterSize2
                g_intItemsViewSplitterSize2 = CType(clsAppconfigSettings.ReadSetting("frmItemsView2"), Integer)
                If g_intItemsViewSplitterSize2 <> intPreviousSize Then
                    g_intItemsViewSplitterSize2 = intPreviousSize
                End If
            End If
            SplitContainer2.SplitterDistance = g_intItemsViewSplitterSize2
        End If

    End Sub

    ''' <summary>
    ''' Both globals are updated here as well as written out, so a form reopened in the same session
    ''' starts from these distances.
    ''' </summary>
    Private Sub frmItemsView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        g_intItemsViewSplitterSize1 = SplitContainer1.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmItemsView1", CStr(g_intItemsViewSplitterSize1))

        g_intItemsViewSplitterSize2 = SplitContainer2.SplitterDistance
        clsAppconfigSettings.WriteSetting("frmItemsView2", CStr(g_intItemsViewSplitterSize2))
    End Sub

    ''' <summary>
    ''' This runs on every resize, so each resize snaps both splitters back to the remembered
    ''' distances.
    ''' </summary>
    Private Sub frmParent_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeSplitContainer()
    End Sub

#End Region 'Splitter

#Region "Constructors"

    ''' <summary>
    ''' Load reads frmParent.WindowState and Size, so the form has to be built through this overload
    ''' before it is shown.
    ''' </summary>
    Public Sub New(ByRef frm As Form)
        MyBase.New()
        InitializeComponent()
        frmParent = frm
    End Sub

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region 'Constructors

#Region "Methods"

#Region "Menu"

    ''' <summary>
    ''' Rows are matched by this form's Name. FormMenuParent and FormMenuChild must equal the
    ''' explorer bar keys, such as "Item", "New" or "Print Label".
    ''' </summary>
    Private Sub MenuPrivilege()
        Dim intRow As Integer
        Dim DS As DataSet
        Dim strFormMenuParent, strFormMenuChild As String

        ' Any exception stops the loop and is swallowed. Rows already applied keep their settings,
        ' and the rest of the bar keeps its designer state. CStr on a DBNull value is one such
        ' case.
        Try
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)

            Dim args(2) As SqlParameter
            args(0) = New SqlParameter("@FormMenuName", Me.Name)
            args(1) = New SqlParameter("@PrivilegeID", g_lngPrivilegeID)
            args(2) = New SqlParameter("@FormMenuIsActive", True)

            DS = clsDbxFormMenu.GetDataSet(args)

            For intRow = 0 To DS.Tables(0).Rows.Count - 1
                strFormMenuParent = CStr(DS.Tables(0).Rows(intRow).Item("FormMenuParent"))
                strFormMenuChild = CStr(DS.Tables(0).Rows(intRow).Item("FormMenuChild"))
                Me.UltraExplorerBar1.Groups(strFormMenuParent).Enabled = CBool(DS.Tables(0).Rows(intRow).Item("FormMenuParentEnable"))
                Me.UltraExplorerBar1.Groups(strFormMenuParent).Visible = CBool(DS.Tables(0).Rows(intRow).Item("FormMenuParentVisible"))
                ' A row with an empty child sets only the group's Enabled and Visible.
                If Not String.IsNullOrEmpty(strFormMenuChild) Then
                    Me.UltraExplorerBar1.Groups(strFormMenuParent).Items(strFormMenuChild).Visible = CBool(DS.Tables(0).Rows(intRow).Item("FormMenuChildVisible"))
                End If
            Next intRow

        Catch ex As System.Exception

        End Try

    End Sub

#End Region 'Menu

    Private Sub frmItemsView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call MenuPrivilege()

        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
            ' Example: a parent height of 768 with the 136-high filter box gives a grid height of
            ' 768 - 136 - 130 = 502.
            dg.Size = New Size(dg.Size.Width, frmParent.Size.Height - UltraGroupBox2.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        Else
            Me.WindowState = FormWindowState.Normal
            dg.Size = New Size(dg.Size.Width, frmParent.Size.Height - UltraGroupBox2.Height - 130)
            gridNav.Location = New Point(dg.Location.X, dg.Location.Y + dg.Height + 5)
        End If

        Me.KeyPreview = True

        txtItemNo.Focus()

        PopulateComboBoxes()
        PopulateDG(txtItemNo.Text, cmbCategory.Text, cmbItemType.Text, txtAltNo.Text, txtDescription.Text, txtCategoryNo.Text, chkInactive.Checked)

    End Sub

#Region "Category"

    Private Sub PopulateComboBoxes()

        PopulateCategory()
        PopulateItemType()

    End Sub

    Private Sub PopulateCategory()

        Dim DS As DataSet

        DS = clsDatabaseFunctions.iCategoryGetDataset()
        cmbCategory.DataSource = DS
        cmbCategory.ValueMember = "CategoryID"
        cmbCategory.DisplayMember = "CategoryDescription"
        cmbCategory.DataBind()

        ' A value of 0 or less leaves the category combo unselected.
        If gCategoryID > 0 Then
            cmbCategory.Value = gCategoryID
        End If

    End Sub

    Private Sub cmbCategory_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbCategory.InitializeLayout

        ' Column 0 is assumed to be CategoryID, and column 1 the description.
        cmbCategory.DisplayLayout.Bands(0).Columns(0).Hidden = True
        cmbCategory.DisplayLayout.Bands(0).Columns(1).Width = 300
        cmbCategory.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Category"

    End Sub

#End Region 'Category

#Region "Item Type"

    Private Sub PopulateItemType()

        cmbItemType.DataSource = clsGeneralMethods.getItemTypeTable()

    End Sub

    Private Sub cmbItemType_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbItemType.InitializeLayout

        cmbItemType.DisplayLayout.Bands(0).Columns(0).Width = 300
        cmbItemType.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Type"

    End Sub

#End Region 'Item Type

#Region "Datagrid"

    ''' <summary>
    ''' Category and type are passed as the combos' display text, not their values.
    ''' </summary>
    Private Sub PopulateDG(ByVal strItemNo As String, ByVal strCategory As String, ByVal strType As String, ByVal strAltNo As String, ByVal strDescription As String, ByVal strCategoryNo As String, ByVal blnIsInactive As Boolean)

        Try

            Dim DS As DataSet

            DS = clsDatabaseFunctions.ItemGetDataset(strItemNo, strCategory, strType, strAltNo, strDescription, strCategoryNo, blnIsInactive)
            dg.DataSource = DS

            ' The navigator is hidden when the result is empty. It is still bound to the grid
            ' afterwards.
            If DS.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If

            gridNav.MyGrid = dg

        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try

    End Sub

    Private Sub dg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dg.DoubleClick
        If dg.ActiveRow Is Nothing Then Exit Sub
        gItemID = CLng(dg.ActiveRow.Cells(0).Value)
        Dim frm As New frmItemAddEdit
        frm.ShowDialog()
        PopulateDG(txtItemNo.Text, cmbCategory.Text, cmbItemType.Text, txtAltNo.Text, txtDescription.Text, txtCategoryNo.Text, chkInactive.Checked)
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout

        ' Every key named here must be a column in the ItemGetDataset result.
        dg.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Activation.Disabled

        dg.DisplayLayout.Bands(0).Columns("ItemAltNo").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemCheckoutLength").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemTrackedBySerialNumber").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemTrackedByPallet").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemTrackedByLot").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemTrackedByDateCode").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemUserRequirementByPO").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemUserRequirementBySupplier").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemUserRequirementByCustomer").Hidden = True

        dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").Header.Caption = "Supplier No."
        dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").CellActivation = Activation.Disabled

        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Activation.Disabled

        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Width = 200

        dg.DisplayLayout.Bands(0).Columns("ItemCategoryNo").Header.Caption = "Category No"
        dg.DisplayLayout.Bands(0).Columns("ItemCategoryNo").CellActivation = Activation.Disabled

        dg.DisplayLayout.Bands(0).Columns("CategoryDescription").Header.Caption = "Category"
        dg.DisplayLayout.Bands(0).Columns("CategoryDescription").CellActivation = Activation.Disabled

        dg.DisplayLayout.Bands(0).Columns("ItemManufacturerCompanyName").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemManufacturerCompanyName").CellActivation = Activation.Disabled

        dg.DisplayLayout.Bands(0).Columns("ItemSupplierCompanyName").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemSupplierCompanyName").CellActivation = Activation.Disabled

        dg.DisplayLayout.Bands(0).Columns("ItemType").Header.Caption = "Type"
        dg.DisplayLayout.Bands(0).Columns("ItemType").CellActivation = Activation.Disabled

        dg.DisplayLayout.Bands(0).Columns("ItemIsInactive").Header.Caption = "Inactive"
        dg.DisplayLayout.Bands(0).Columns("ItemIsInactive").CellActivation = Activation.Disabled

    End Sub

#End Region 'Datagrid

#Region "Search"

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        PopulateDG(txtItemNo.Text, cmbCategory.Text, cmbItemType.Text, txtAltNo.Text, txtDescription.Text, txtCategoryNo.Text, chkInactive.Checked)

        ' highlight/select all
        ' - allow re-type
        txtItemNo.SelectAll()

    End Sub

#End Region 'Search

#Region "Toolbar"

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        ' Dispatch uses the group and item captions, not their keys. Renaming a caption in the
        ' designer stops that action from firing.
        Select Case e.Item.Group.Text

            Case "Item"
                Select Case e.Item.Text

                    Case "New"
                        ' gItemID is a shared global. It is set before the dialog is built, and 0
                        ' is used for a new item.
                        gItemID = 0
                        Dim frm As New frmItemAddEdit
                        frm.ShowDialog()

                    Case "Edit"

                        If dg.Rows.Count > 0 Then
                            ' Cells(0) is taken as ItemID, the first column, which
                            ' dg_InitializeLayout hides.
                            gItemID = CLng(dg.ActiveRow.Cells(0).Value)
                            Dim frm As New frmItemAddEdit
                            frm.ShowDialog()
                        Else
                            MsgBox("There is no record.", MsgBoxStyle.Exclamation, "No Record")
                        End If

                    Case "Print"

                        UltraPrintPreviewDialog1.ShowDialog()

                    Case "Print Label"
                        ' Any exception in this branch is swallowed without a message.
                        Try
                            gItemID = CLng(dg.ActiveRow.Cells(0).Value)
                            ' An id of 0 or less is treated as no product selected.
                            If gItemID <= 0 Then
                                MessageBox.Show("Must select product first....")
                            Else
                                g_strProductLabel = ""
                                Dim frm As New frmPrintLabelQuantity("Product", g_strProductLabel)
                                frm.ShowDialog()
                            End If
                        Catch ex As Exception

                        End Try
                End Select
        End Select

        ' refresh datagrid
        PopulateDG(txtItemNo.Text, cmbCategory.Text, cmbItemType.Text, txtAltNo.Text, txtDescription.Text, txtCategoryNo.Text, chkInactive.Checked)

    End Sub

    ''' <summary>
    ''' F1 and F2 run the side bar's New and Edit, as the filter box says, while the user may see them.
    ''' </summary>
    Private Sub frmItemsView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim item As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = clsGeneralMethods.SideBarKeyItem(UltraExplorerBar1.Groups("Item"), e.KeyCode)
        If item IsNot Nothing Then UltraExplorerBar1_ItemClick(UltraExplorerBar1, New Infragistics.Win.UltraWinExplorerBar.ItemEventArgs(item))
    End Sub

#End Region 'Toolbar

#End Region 'Methods

End Class
