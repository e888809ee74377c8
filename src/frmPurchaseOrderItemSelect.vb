Imports System.Data
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinExplorerBar
Imports System.Windows.Forms

Public Class frmPurchaseOrderItemSelect

    Private frmParent As Form = Nothing

    Public Sub New(ByRef frm As Form)
        InitializeComponent()
        frmParent = frm
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private m_strPurchaseOrderItemSelect As String

#Region "Barcode Scanner area"
    Private WithEvents scScanner As New clsPosHardware

    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        ReceivedData(strBarcodeData)
    End Sub

    Private Sub ReceivedData(ByVal strReceivedData As String)
        Try
            If Not String.IsNullOrEmpty(strReceivedData) Then
                Dim sVal = clsDbiItem.GetItemNumber(strReceivedData)
                If Not String.IsNullOrEmpty(sVal) Then
                    txtNumber.Text = sVal
                    PopulateDG(txtNumber.Text, txtDescription.Text)
                    ' The grid must be bound before SelectItem runs, because SelectItem reads
                    ' dg.ActiveRow.
                    System.Threading.Thread.Sleep(200)
                    SelectItem()
                Else
                    ' The scanner is off while the message box is open and comes back on only
                    ' after OK.
                    scScanner.Disable()
                    MessageBox.Show("Barcode (" & strReceivedData & ") scanned is not in system...", _
                               "Invalid Code Scanned...", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.Error, _
                               MessageBoxDefaultButton.Button1)
                    scScanner.Enable()
                End If
            Else
                System.Threading.Thread.Sleep(1000)
            End If
        Catch ex As Exception
            ' After a failure the scanner is unloaded and loaded again with the same argument used
            ' on form load.
            clsGeneralMethods.WriteToLogFile("ReceivedData", ex.Message)
            scScanner.Unload()
            Application.DoEvents()
            scScanner.Load(2000)
        End Try
    End Sub

#End Region

    Private Sub frmPurchaseOrderAddEdit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If (e.Control And e.KeyCode = Keys.S) Then 'ctrl+s
            SelectItem()
        ElseIf (e.Control And e.KeyCode = Keys.X) Then 'ctrl+x
            Me.Close()
        End If
    End Sub

    Private Sub frmItemSelect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Every close path, including SelectItem, releases the scanner here.
        scScanner.Unload()
    End Sub

    Private Sub frmItemSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.KeyPreview = True 'set the form to detect key presses
        ' gItemID is global and set only in SelectItem. Resetting it keeps an earlier pick from
        ' surviving a close without a selection.
        gItemID = 0 'set to 0 when loading form

        'get the preference of grid do they want to search by supplier no, item no or alt no
        If String.IsNullOrEmpty(g_strPurchaseOrderItemSelect) Then
            ' The config file is read only while the global is empty, so later opens reuse the
            ' last radio choice made in this session.
            g_strPurchaseOrderItemSelect = clsAppconfigSettings.ReadSetting("PurchaseOrderItemSelect")
            If String.IsNullOrEmpty(g_strPurchaseOrderItemSelect) Then
                g_strPurchaseOrderItemSelect = "rdSupplierNo" 'set to default if blank
                clsAppconfigSettings.WriteSetting("PurchaseOrderItemSelect", "rdSupplierNo") 'write default to config file as well
            End If

        End If
        'assign the global value to the label and check the selection)
        Select Case g_strPurchaseOrderItemSelect
            Case "rdSupplierNo"
                ' Setting Checked also raises CheckedChanged, which assigns the same global and
                ' label again.
                rdSupplierNo.Checked = True
                lblNumber.Text = "Supplier No. :"
            Case "rdItemNo"
                rdItemNo.Checked = True
                lblNumber.Text = "Item No. :"
            Case "rdAltNo"
                rdAltNo.Checked = True
                lblNumber.Text = "Alt No. :"
            ' An unrecognised stored value falls back to supplier number. The config file is not
            ' rewritten in this case.
            Case Else 'default Supplier No
                g_strPurchaseOrderItemSelect = "rdSupplierNo"
                rdSupplierNo.Checked = True
                lblNumber.Text = "Supplier No. :"
        End Select

        PopulateDG(txtNumber.Text, txtDescription.Text)

        txtNumber.Focus() 'set the focus to the item textbox
        Application.DoEvents()

#Region "Barcode Scanner area"
        scScanner.Load(2000)
#End Region
    End Sub

    Private Sub PopulateDG(ByVal strNumber As String, ByVal strDescription As String)
        Try
            Dim ds As DataSet = clsDbiItem.GetDataSet(strNumber, strDescription)

            dg.DataSource = ds
            ' If GetDataSet returns no tables, the exception is caught and shown as a message.
            If ds.Tables(0).Rows.Count > 0 Then
                gridNav.Visible = True
            Else
                gridNav.Visible = False
            End If
            gridNav.MyGrid = dg
            txtNumber.Focus() 'set the focus to the item textbox
            Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' This runs on each DataSource assignment. Every column key must exist in the dataset, or
        ' the lookup throws.
        dg.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True 'hide the key field
        dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemAltNo").Header.Caption = "Alt No"
        dg.DisplayLayout.Bands(0).Columns("ItemAltNo").CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").Header.Caption = "Supplier No"
        dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Width = 200
        dg.DisplayLayout.Bands(0).Columns("ItemType").Header.Caption = "Type"
        dg.DisplayLayout.Bands(0).Columns("ItemType").CellActivation = Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemIsInactive").Hidden = True
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG(txtNumber.Text, txtDescription.Text)
        Application.DoEvents()
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        ' Matching is on the group and item Text, not Key, so renaming a caption in the designer
        ' stops that action.
        Select Case e.Item.Group.Text
            Case "Item"
                Select Case e.Item.Text
                    Case "Select"
                        SelectItem()
                    Case "Exit"
                        Me.Close()
                End Select
        End Select
    End Sub
    Private Sub SelectItem()
        Try
            ' Cells(0) is taken to be the hidden ItemID key, so that column must stay first in the
            ' dataset. With no active row, or a value that cannot convert, the exception falls to
            ' the same "Select an Item" message.
            gItemID = dg.ActiveRow.Cells(0).Value 'get the key from the grid to know which item was selected

            If gItemID = 0 Then
                MessageBox.Show("Select an Item")
            Else
                ' Quantity entry opens only for "purchase order", in any case. The form closes
                ' either way.
                If LCase(gSelectedInventoryManagerItem) = "purchase order" Then
                    Dim frmPOIAQ As New frmPOItemAddQty
                    frmPOIAQ.ShowDialog()
                End If
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show("Select an Item")
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking the other buttons also raises CheckedChanged, so only the newly checked one
    ''' updates the setting.
    ''' </summary>
    Private Sub rdSupplierNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdSupplierNo.CheckedChanged
        If rdSupplierNo.Checked Then
            g_strPurchaseOrderItemSelect = "rdSupplierNo"
            lblNumber.Text = "Supplier No. :"
            Application.DoEvents()
        End If
    End Sub

    Private Sub rdItemNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdItemNo.CheckedChanged
        If rdItemNo.Checked Then
            g_strPurchaseOrderItemSelect = "rdItemNo"
            lblNumber.Text = "Item No. :"
            Application.DoEvents()
        End If
    End Sub

    Private Sub rdAltNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdAltNo.CheckedChanged
        If rdAltNo.Checked Then
            g_strPurchaseOrderItemSelect = "rdAltNo"
            lblNumber.Text = "Alt No. :"
            Application.DoEvents()
        End If
    End Sub

End Class
