' Adds or edits one purchase order and its item lines, then previews, exports and emails it.
' Shared globals drive the form: gPurchaseOrderID chooses between insert and update, and it
' selects which order the grid and reports load. Load fills the supplier list and either reloads a
' saved order or proposes a new number, and the Items tab stays disabled until the order has an
' ID. The explorer bar and the tab control mirror each other by caption text. Emailing exports the
' report to disk, then builds an Outlook draft from a signature template file.
Imports System.Text
Imports System.Net
Imports System.Net.Sockets
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.IO

Public Class frmPurchaseOrderAddEdit

    ''' <summary>
    ''' Outlook instance used for emailing, bound by CheckOutlook before each email is built, either
    ''' to a running instance or to a new one.
    ''' </summary>
    Private WithEvents moApp As Outlook.Application
    ''' <summary>
    ''' Set by CheckOutlook: False when an already-running Outlook was reused and True when this
    ''' form started one.
    ''' </summary>
    Private mbKillMe As Boolean = True
    ''' <summary>
    ''' Mail item created by EmailPurchaseOrder; it is held at form level rather than locally.
    ''' </summary>
    Dim oEmail As Outlook.MailItem
    Private m_lngPurchaseOrderItem As Long

#Region "Methods"

    ''' <summary>
    ''' Applies per-privilege menu rules to UltraExplorerBar1, one row per group or group item, for
    ''' the current form name and active rules only.
    ''' </summary>
    Private Sub MenuPrivilege()
        Try
            ' The privilege is looked up fresh from gUserID and stored in the shared global before
            ' the query uses it.
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            Dim sqlParams(2) As SqlClient.SqlParameter
            sqlParams(0) = New SqlClient.SqlParameter("@FormMenuName", Me.Name)
            sqlParams(1) = New SqlClient.SqlParameter("@PrivilegeID", g_lngPrivilegeID)
            sqlParams(2) = New SqlClient.SqlParameter("@FormMenuIsActive", True)
            Dim ds As DataSet = clsDbxFormMenu.GetDataSet(sqlParams)
            Dim ParentMenu As String
            Dim ChildMenu As String
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ParentMenu = ds.Tables(0).Rows(i).Item("FormMenuParent")
                ChildMenu = ds.Tables(0).Rows(i).Item("FormMenuChild")
                ' Group keys come straight from the data, so a FormMenuParent value that does not
                ' match a group throws, and the empty Catch below then ends all remaining rows.
                UltraExplorerBar1.Groups(ParentMenu).Enabled = ds.Tables(0).Rows(i).Item("FormMenuParentEnable")
                UltraExplorerBar1.Groups(ParentMenu).Visible = ds.Tables(0).Rows(i).Item("FormMenuParentVisible")
                ' Rows with no child name only set group flags; item visibility is touched only
                ' when a child is named.
                If Not String.IsNullOrEmpty(ChildMenu) Then
                    ' A disabled child is hidden rather than greyed out: when the enable flag is
                    ' False, that False becomes Visible, and otherwise the visible flag decides.
                    If ds.Tables(0).Rows(i).Item("FormMenuChildEnable") = False Then
                        UltraExplorerBar1.Groups(ParentMenu).Items(ChildMenu).Visible = ds.Tables(0).Rows(i).Item("FormMenuChildEnable")
                    ElseIf ds.Tables(0).Rows(i).Item("FormMenuChildVisible") = False Then
                        UltraExplorerBar1.Groups(ParentMenu).Items(ChildMenu).Visible = ds.Tables(0).Rows(i).Item("FormMenuChildVisible")
                    Else
                        UltraExplorerBar1.Groups(ParentMenu).Items(ChildMenu).Visible = ds.Tables(0).Rows(i).Item("FormMenuChildVisible")
                    End If

                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Validates the header fields, then inserts a new order or updates the current one, depending
    ''' on whether gPurchaseOrderID is still 0.
    ''' </summary>
    Private Sub Save()

        ' The status label is cleared first, so a validation stop leaves no stale success or
        ' failure text.
        lblMsg.Text = ""
        lblMsg.Visible = False
        Try
            If txtPONo.Text = "" Then
                MsgBox("Please enter Purchase Order number.", MsgBoxStyle.Exclamation, "Purchase Order")
                Exit Sub
            End If

            If String.IsNullOrEmpty(cboSupplier.Text) Then
                MsgBox("Please select a supplier.", MsgBoxStyle.Exclamation, "Supplier")
                Exit Sub
            End If

            ' An ID of 0 means the order has not been saved yet; after a successful insert the ID
            ' is filled in, so the next Save takes the update branch.
            If gPurchaseOrderID = 0 Then
                Dim lngSupplierID As Long
                Dim blnResult As Boolean
                Try

                    ' The supplier ID is resolved from the typed display text, not from the
                    ' combo's bound value, so free text that names no supplier goes through
                    ' getSupplierID's lookup.
                    lngSupplierID = getSupplierID(cboSupplier.Text)

                    blnResult = clsDatabaseFunctions.PurchaseOrderInsert(txtPONo.Text, cmbPODate.Value, cmbPODateRequired.Value, txtStatus.Text,
                       lngSupplierID, cboSupplier.Text, txtEmail.Text, txtRequisitioner.Text, txtConfirmingto.Text, txtShipto.Text,
                       txtShipvia.Text, txtNote.Text, chkIsClosed.Checked)
                    If blnResult Then

                        ' The insert does not return the new key, so the row is read back by PO
                        ' number and the first match supplies gPurchaseOrderID; this relies on the
                        ' PO number being unique.
                        Dim ds As DataSet = clsDatabaseFunctions.PurchaseOrderGetDatasetByPurchaseOrderNo(txtPONo.Text, False)
                        gPurchaseOrderID = ds.Tables(0).Rows(0).Item("PurchaseOrderID")
                        gPurchaseOrderNumber = txtPONo.Text

                    End If

                    ' The modified timestamp is written separately after either the insert or the
                    ' update.
                    clsDbiPurchaseOrder.Update(gPurchaseOrderID, New SqlClient.SqlParameter("@PurchaseOrderModified", Now))

                Catch ex As Exception
                    blnResult = False
                    MsgBox("Error inserting PO: " & ex.Message)
                Finally
                    ' The Finally block runs after both success and exception, so the label and
                    ' the Items tab state always reflect blnResult; the item grid is refreshed
                    ' only once an ID exists.
                    If blnResult Then
                        lblMsg.Visible = True
                        lblMsg.Text = "Purchase Order has been saved/updated successfully."
                        UltraTabControl1.Tabs(1).Enabled = True
                        UltraExplorerBar1.Groups(1).Enabled = True
                        PopulateItemGrid()
                    Else
                        lblMsg.Visible = True
                        lblMsg.Text = "Purchase Order cannot be saved/updated."
                        UltraTabControl1.Tabs(1).Enabled = False
                        UltraExplorerBar1.Groups(1).Enabled = False
                    End If
                End Try
            Else
                Dim lngSupplierID As Long
                Dim blnResult As Boolean
                Try

                    ' The update path re-resolves the supplier on each save, so changing the
                    ' supplier text changes the stored supplier ID too.
                    lngSupplierID = getSupplierID(cboSupplier.Text)
                    blnResult = clsDatabaseFunctions.PurchaseOrderUpdate(gPurchaseOrderID, txtPONo.Text, cmbPODate.Value, cmbPODateRequired.Value, txtStatus.Text,
                       lngSupplierID, cboSupplier.Text, txtEmail.Text, txtRequisitioner.Text, txtConfirmingto.Text, txtShipto.Text,
                       txtShipvia.Text, txtNote.Text, chkIsClosed.Checked)
                    clsDbiPurchaseOrder.Update(gPurchaseOrderID, New SqlClient.SqlParameter("@PurchaseOrderModified", Now))

                Catch ex As Exception
                    blnResult = False
                    MsgBox("Error updating PO: " & ex.Message)
                Finally
                    If blnResult Then
                        lblMsg.Visible = True
                        lblMsg.Text = "Purchase Order has been saved/updated successfully."
                    Else
                        lblMsg.Visible = True
                        lblMsg.Text = "Purchase Order cannot be saved/updated."
                    End If
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads the header of order gPurchaseOrderID into the controls; any missing row or null column
    ''' is reported in a message box and leaves the rest of the fields unset.
    ''' </summary>
    Private Sub PopulateForm()

        Try

            Dim ds As DataSet
            ds = clsDatabaseFunctions.PurchaseOrderGetDatasetByPurchaseOrderID(gPurchaseOrderID)
            Dim lngSupplierID As Long

            txtPONo.Text = ds.Tables(0).Rows(0).Item("PurchaseOrderNo")
            cmbPODate.Value = ds.Tables(0).Rows(0).Item("PurchaseOrderDatePlaced")
            cmbPODateRequired.Value = ds.Tables(0).Rows(0).Item("PurchaseOrderDateRequired")
            txtStatus.Text = ds.Tables(0).Rows(0).Item("PurchaseOrderStatus")
            ' The stored supplier ID is read but not used; the combo is set by name instead, which
            ' lets its ValueChanged handler reload the contacts.
            lngSupplierID = ds.Tables(0).Rows(0).Item("iSupplierCompanyID")
            cboSupplier.Text = ds.Tables(0).Rows(0).Item("PurchaseOrderSupplierName")
            txtEmail.Text = ds.Tables(0).Rows(0).Item("PurchaseOrderSupplierEmail")
            txtRequisitioner.Text = ds.Tables(0).Rows(0).Item("PurchaseOrderRequisitioner")
            txtConfirmingto.Text = ds.Tables(0).Rows(0).Item("PurchaseOrderConfirmingTo")
            txtShipto.Text = ds.Tables(0).Rows(0).Item("PurchaseOrderShipTo")
            txtShipvia.Text = ds.Tables(0).Rows(0).Item("PurchaseOrderShipvia")
            txtNote.Text = ds.Tables(0).Rows(0).Item("PurchaseOrderNote")
            chkIsClosed.Checked = ds.Tables(0).Rows(0).Item("PurchaseOrderIsClosed")
        Catch ex As Exception
            MsgBox("Error populating form: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the company ID for a supplier name; if the lookup throws, the message is shown and
    ''' the function yields Long's default of 0.
    ''' </summary>
    Private Function getSupplierID(ByVal strSupplier As String) As Long
        Try
            Return clsGeneralMethods.getCompanyID(strSupplier, "Supplier")
        Catch ex As Exception
            MsgBox("getSupplierID: " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Produces the next PO number as "R" plus a configuration counter and advances the stored
    ''' counter. For example, a stored value of "1000005" returns "R1000005" and stores 1000006.
    ''' </summary>
    Private Function GeneratePONumber() As String
        Dim strNum As String = ""
        Dim cn As New clsDatabaseFunctions
        ' The counter is read, then written back in a separate step, so two users generating
        ' numbers at the same moment can read the same value.
        strNum = clsDbxConfigurations.GetValue("PurchaseOrderNumber")
        If String.IsNullOrEmpty(strNum) Then
            ' On first use 1000000 is returned and the counter is stored as the next number, 1000001.
            clsDbxConfigurations.Insert("PurchaseOrderNumber", "1000001", "Purchase Order Auto Number numeric value ONLY")
            strNum = "1000000"
        Else
            ' CInt fails on a non-numeric or too-large stored value. The counter is then reset to
            ' today's yyMMdd text, while this call still returns the old value with the "R"
            ' prefix.
            Try
                clsDbxConfigurations.Update("PurchaseOrderNumber", New SqlClient.SqlParameter("@ConfigurationValue", CInt(strNum) + 1))
            Catch ex As Exception
                clsDbxConfigurations.Update("PurchaseOrderNumber", New SqlClient.SqlParameter("@ConfigurationValue", Now.ToString("yyMMdd")))
            End Try

        End If
        strNum = "R" & strNum

        Return strNum
    End Function

    ''' <summary>
    ''' Returns a three-digit daily sequence for a PO number: "001" when no rows match or the first
    ''' row was not placed today, otherwise the row count plus one. For example, two rows placed
    ''' today give "003".
    ''' </summary>
    Private Function GetPOSequence(ByVal strCurrentPONumber As String) As String

        Dim ds As DataSet
        Dim strTag As String
        Dim dteDatePlaced As DateTime
        ds = clsDatabaseFunctions.PurchaseOrderGetDataset(strCurrentPONumber, False)

        If ds.Tables(0).Rows.Count = 0 Then
            Return "001"
        Else
            dteDatePlaced = ds.Tables(0).Rows(0).Item("PurchaseOrderDatePlaced")
            ' Only the first row's date is checked, and the comparison is exact against today's
            ' midnight, so a stored date that carries a time of day takes the "001" branch.
            If dteDatePlaced <> DateTime.Now.Date Then
                Return "001"
            Else
                Dim ItemCount As Integer = ds.Tables(0).Rows.Count + 1
                strTag = ItemCount.ToString("000")

                Return strTag
            End If
        End If

    End Function
    ''' <summary>
    ''' Returns the first IPv4 address that DNS lists for this machine's host name, or an empty
    ''' string when there is none or when the lookup fails.
    ''' </summary>
    Private Function GetIPv4Address() As String
        Dim sIPAddress As String = ""
        Try

            Dim strHostName As String
            Dim ipEntry As IPHostEntry
            strHostName = System.Net.Dns.GetHostName()
            ipEntry = System.Net.Dns.GetHostEntry(strHostName)
            Dim ipAddr As IPAddress
            For Each ipAddr In ipEntry.AddressList
                ' InterNetwork is the IPv4 family; IPv6 entries are skipped.
                If ipAddr.AddressFamily = AddressFamily.InterNetwork Then
                    sIPAddress = ipAddr.ToString

                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
        Return sIPAddress
    End Function

    ''' <summary>
    ''' Binds the supplier combo to all companies of type Supplier; when none come back, the combo
    ''' keeps any previous binding.
    ''' </summary>
    Private Sub PopulateSupplier()

        Dim supds As DataSet = clsDatabaseFunctions.CompanyGetDatasetType("Supplier")
        If supds IsNot Nothing Then
            If supds.Tables(0) IsNot Nothing Then
                If supds.Tables(0).Rows.Count > 0 Then
                    ' ValueMember and DisplayMember are set before DataSource so that the bound
                    ' Value is the CompanyID and the text shown is the name.
                    cboSupplier.ValueMember = "CompanyID"
                    cboSupplier.DisplayMember = "CompanyName"
                    cboSupplier.DataSource = supds
                    cboSupplier.DataBind()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebinds the contact combo to the selected supplier's contacts, showing first names, with
    ''' ContactID as the value.
    ''' </summary>
    Private Sub PopulateSupplierContact()

        ' The old list and text are cleared before any early return, so a cleared supplier never
        ' leaves the previous supplier's contacts selectable.
        cboSupContact.DataSource = Nothing
        cboSupContact.Text = ""
        If cboSupplier.Value Is Nothing Then Return
        ' cboSupplier.Value holds the CompanyID from PopulateSupplier's ValueMember, so it is
        ' converted through its text into a Long key.
        Dim SupContactds As DataSet = CType(clsDatabaseFunctions.ContactGetDatasetByCompanyID(CLng(cboSupplier.Value.ToString()), "", ""), DataSet)
        If SupContactds IsNot Nothing Then
            If SupContactds.Tables(0) IsNot Nothing Then
                If SupContactds.Tables(0).Rows.Count > 0 Then
                    cboSupContact.ValueMember = "ContactID"
                    cboSupContact.DisplayMember = "ContactFirstName"
                    cboSupContact.DataSource = SupContactds
                    cboSupContact.DataBind()
                End If
            End If
        End If

    End Sub

    'EVENTS

    Private Sub cboSupplier_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSupplier.ValueChanged
        ' Each supplier change reloads its contacts; this also runs when PopulateForm or
        ' btnSupplier_Click sets the supplier text.
        PopulateSupplierContact()
    End Sub

    ''' <summary>
    ''' Copies the email of the chosen contact into txtEmail by scanning the bound rows for a
    ''' matching ContactID.
    ''' </summary>
    Private Sub cboSupContact_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSupContact.ValueChanged

        Dim supcontactds As DataSet = CType(cboSupContact.DataSource, DataSet)
        If supcontactds IsNot Nothing Then
            If supcontactds.Tables(0) IsNot Nothing Then


                For Each row As DataRow In supcontactds.Tables(0).Rows

                    ' IDs are compared as strings, because Value and the row cell may hold
                    ' different numeric types.
                    If row("ContactID").ToString().Equals(cboSupContact.Value.ToString()) Then
                        txtEmail.Text = row("ContactEmail").ToString
                        Exit For
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hides the key and status columns in the supplier dropdown and widens the name; these column
    ''' names must exist in the supplier dataset, or the lookup throws.
    ''' </summary>
    Private Sub cboSupplier_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboSupplier.InitializeLayout

        cboSupplier.DisplayLayout.Bands(0).Columns("CompanyID").Hidden = True
        cboSupplier.DisplayLayout.Bands(0).Columns("CompanyIsActive").Hidden = True
        cboSupplier.DisplayLayout.Bands(0).Columns("CompanyTypeName").Hidden = True

        cboSupplier.DisplayLayout.Bands(0).Columns("CompanyName").Header.Caption = "Company Name"
        cboSupplier.DisplayLayout.Bands(0).Columns("CompanyName").Width = 400
    End Sub

    ''' <summary>
    ''' Leaves only the first-name column visible in the contact dropdown; ContactEmail stays in the
    ''' data even though it is hidden, because cboSupContact_ValueChanged reads it.
    ''' </summary>
    Private Sub cboSupContact_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cboSupContact.InitializeLayout
        cboSupContact.DisplayLayout.Bands(0).Columns("ContactID").Hidden = True
        cboSupContact.DisplayLayout.Bands(0).Columns("ContactPosition").Hidden = True
        cboSupContact.DisplayLayout.Bands(0).Columns("ContactCode").Hidden = True
        cboSupContact.DisplayLayout.Bands(0).Columns("ContactLastName").Hidden = True
        cboSupContact.DisplayLayout.Bands(0).Columns("ContactPhone1").Hidden = True
        cboSupContact.DisplayLayout.Bands(0).Columns("ContactPhone2").Hidden = True
        cboSupContact.DisplayLayout.Bands(0).Columns("ContactEmail").Hidden = True
        cboSupContact.DisplayLayout.Bands(0).Columns("ContactMobile").Hidden = True
        cboSupContact.DisplayLayout.Bands(0).Columns("CompanyID").Hidden = True

    End Sub

#End Region

#Region "EVENTS"

    ''' <summary>
    ''' Keyboard shortcuts depend on the tab: on Information, Ctrl+S saves and Ctrl+X closes; on
    ''' Items, Ctrl+A adds items and Ctrl+X closes. KeyPreview, set in Load, lets the form see keys
    ''' that focused controls receive.
    ''' </summary>
    Private Sub frmPurchaseOrderAddEdit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If UltraTabControl1.Tabs(0).Selected = True Then
            ' And here is VB's non-short-circuit operator: Control is True only when the Control
            ' key is held, and the comparison is a Boolean.
            If e.Control And e.KeyCode = Keys.S Then
                Save()
            ElseIf e.Control And e.KeyCode = Keys.X Then
                Me.Close()
            End If
        ElseIf UltraTabControl1.Tabs(1).Selected = True Then
            If e.Control And e.KeyCode = Keys.A Then
                If UltraTabControl1.Tabs(1).Selected = True Then
                    ' The item picker receives this form as its owner; the grid is reloaded after
                    ' the modal dialog closes, to show lines it added.
                    Dim frm As New frmPurchaseOrderItemSelect(Me)
                    frm.ShowDialog()
                    PopulateItemGrid()
                End If
            ElseIf e.Control And e.KeyCode = Keys.X Then
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order of steps matters: privileges and suppliers load first, so that PopulateForm can
    ''' set the supplier text against a filled list.
    ''' </summary>
    Private Sub frmPurchaseOrderAddEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        MenuPrivilege()
        PopulateSupplier()
        cboSupplier.Focus()

        ' A nonzero global ID means edit mode; otherwise a new order gets a generated number, the
        ' current user as requisitioner and confirmer, and the internal company's name and address
        ' as ship-to.
        If gPurchaseOrderID <> 0 Then
            PopulateForm()
            PopulateItemGrid()
            UltraTabControl1.Tabs(1).Enabled = True
            UltraExplorerBar1.Groups(1).Enabled = True
        Else
            ' Opening the form for a new order advances the stored PO counter, even if the order
            ' is never saved.
            txtPONo.Text = GeneratePONumber()
            txtConfirmingto.Text = clsGeneralMethods.GetCurrentUserName(gUserID)
            txtRequisitioner.Text = txtConfirmingto.Text
            txtShipto.Text = clsGeneralMethods.GetCompanyName(gInternalCompanyID) & vbNewLine & clsGeneralMethods.GetCompanyAddress(gInternalCompanyID)
        End If
        Me.KeyPreview = True
    End Sub

    ''' <summary>
    ''' Keeps the explorer bar's selected group in step with the active tab, matched by tab caption.
    ''' </summary>
    Private Sub UltraTabControl1_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles UltraTabControl1.SelectedTabChanged

        Select Case UltraTabControl1.ActiveTab.Text
            Case "Information"
                UltraExplorerBar1.Groups(0).Selected = True
                ' AcceptButton is cleared on the Information tab, so Enter in its fields does not
                ' trigger a default button.
                AcceptButton = Nothing
            Case "Items"
                UltraExplorerBar1.Groups(1).Selected = True
        End Select
    End Sub

    ''' <summary>
    ''' The reverse of the tab handler: clicking a group selects the matching tab by caption.
    ''' Renaming a group or tab in the designer breaks this pairing.
    ''' </summary>
    Private Sub UltraExplorerBar1_GroupClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.GroupEventArgs) Handles UltraExplorerBar1.GroupClick

        Select Case e.Group.Text

            Case "Purchase Order"
                UltraTabControl1.Tabs(0).Selected = True
                AcceptButton = Nothing
            Case "Items"
                UltraTabControl1.Tabs(1).Selected = True

        End Select
    End Sub

    ''' <summary>
    ''' Dispatches explorer bar items first by group caption, then by item caption.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        Select Case e.Item.Group.Text

            Case "Purchase Order"

                Select Case e.Item.Text

                    Case "Save"
                        Save()

                    Case "Exit"
                        Me.Close()
                    Case "Preview"
                        ' Picks one of two report files from a configuration value;
                        ' frmReportsViewer reads the choice from the gRptFileName global.
                        If clsDatabaseFunctions.ConfigurationGetValue("Registered Company") = "Torrerio" Then
                            gRptFileName = "\Reports\rpt_SM_PurchaseOrder.rpt"
                        Else
                            gRptFileName = "\Reports\rptPurchaseOrder1.rpt"
                        End If

                        Dim frm As New frmReportsViewer
                        frm.ShowDialog()
                    Case "Email"
                        ' Emailing needs a saved order, because the export and the attachment name
                        ' both depend on it.
                        If gPurchaseOrderID = 0 Then
                            MsgBox("Please save a purchase order to email.")
                        Else
                            ' The PO number global is refreshed from the textbox just before the
                            ' export, so the exported file and the attachment name that
                            ' EmailPurchaseOrder builds use the same number.
                            gPurchaseOrderNumber = txtPONo.Text

                            Dim blnExportedToDisk As Boolean = clsGeneralMethods.ExportPOReportToDisk()

                            If blnExportedToDisk = True Then
                                ' EmailPurchaseOrder reports its own failures in message boxes;
                                ' the Boolean it returns is not acted on here.
                                Dim blnEmailed As Boolean = EmailPurchaseOrder()
                            End If


                        End If

                    Case "MYOB"
                        Dim frm As New frmMYOBPurchaseOrder
                        frm.ShowDialog()
                End Select

            Case "Items"

                Select Case e.Item.Text

                    Case "Add"
                        Dim frm As New frmPurchaseOrderItemSelect(Me)
                        frm.ShowDialog()
                        PopulateItemGrid()
                    Case "Delete"
                        ' Delete takes the item ID from the active row's first cell, which
                        ' dg_InitializeLayout hides. A zero ID skips the prompt, and the grid is
                        ' reloaded whatever the answer.
                        If dg.Rows.Count <> 0 Then
                            gPOItemID = dg.ActiveRow.Cells(0).Value
                            If gPOItemID <> 0 Then
                                Select Case MessageBox.Show("You are about to delete " & dg.ActiveRow.Cells("ItemDescription").Value & " from list. Do you want to proceed?", "Removing item from Purchase Order", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                                    Case Windows.Forms.DialogResult.Yes
                                        clsDbiPurchaseOrderItem.Delete(gPOItemID)
                                    Case DialogResult.No
                                End Select
                            End If
                            PopulateItemGrid()
                        Else
                            MessageBox.Show("There is no record", "Item", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        End If
                    Case "Exit"
                        Me.Close()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Rebinds the item grid to the lines of gPurchaseOrderID. The row edit template is reattached
    ''' after each rebind, so editing through dgItemEdit keeps working after a refresh.
    ''' </summary>
    Private Sub PopulateItemGrid()
        Dim ds As DataSet = clsDatabaseFunctions.PurchaseOrderItemGetDatasetByPurchaseOrderID(gPurchaseOrderID)
        dg.DataSource = ds
        dg.DisplayLayout.Bands(0).RowEditTemplate = dgItemEdit
    End Sub

    ''' <summary>
    ''' Replaces the grid's own delete prompt with one prompt per selected row. Each Yes deletes
    ''' that line from the database at once, while a No cancels the grid-side delete. Rows already
    ''' confirmed earlier in the same loop stay deleted in the database.
    ''' </summary>
    Private Sub dg_BeforeRowsDeleted(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles dg.BeforeRowsDeleted
        e.DisplayPromptMsg = False
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In dg.Selected.Rows
            gPOItemID = CType(row.Cells("PurchaseOrderItemID").Value, Long)
            Dim strItem As String = CType(row.Cells("ItemDescription").Value, String)
            Select Case MessageBox.Show("You are about to delete " & strItem & " from list. Do you want to proceed?", "Removing item from Purchase Order", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                Case Windows.Forms.DialogResult.Yes

                    clsDbiPurchaseOrderItem.Delete(gPOItemID)

                Case DialogResult.No
                    e.Cancel = True

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Hides the key and tracking columns; only Comment and Ordered Qty are editable in the grid.
    ''' Received Qty is read-only.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout

        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True

        dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("ItemNo").Width = 80
        dg.DisplayLayout.Bands(0).Columns("ItemAltNo").Hidden = True

        dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").Header.Caption = "Supplier No"
        dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").Width = 80
        dg.DisplayLayout.Bands(0).Columns("ItemCategoryNo").Hidden = True

        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemComment").Header.Caption = "Comment"
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemComment").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit

        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemQty").Header.Caption = "Ordered Qty"
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemQty").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemQty").Width = 50

        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemReceivedQty").Header.Caption = "Recv Qty"
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemReceivedQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemReceivedQty").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
        dg.DisplayLayout.Bands(0).Columns("PurchaseOrderItemReceivedQty").Width = 50

        dg.DisplayLayout.Bands(0).Columns("ItemTrackedBySerialNumber").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemTrackedByPallet").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemTrackedByLot").Hidden = True

    End Sub


    ''' <summary>
    ''' Opens the company picker in supplier mode. The picker reports its choice through the
    ''' gCompanyID global, which is read after the dialog closes.
    ''' </summary>
    Private Sub btnSupplier_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSupplier.Click

        gCompanyType = "Supplier"

        Dim frm As New frmCompanySelect(Me)
        frm.ShowDialog()

        ' A positive ID means a company was picked; its name is written as combo text, which
        ' triggers the contact reload.
        If gCompanyID > 0 Then
            Dim ds As DataSet = clsDatabaseFunctions.CompanyByCompanyIDGetDataset(gCompanyID)
            If ds.Tables(0).Rows.Count > 0 Then
                cboSupplier.Text = ds.Tables(0).Rows(0).Item("CompanyName")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the contact picker for the selected supplier's CompanyID; nothing happens when no
    ''' supplier is selected.
    ''' </summary>
    Private Sub btnSupContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSupContact.Click
        If cboSupplier.Value Is Nothing Then Return

        gCompanyType = "Supplier"
        Dim frm As New frmContactSelect(CLng(cboSupplier.Value.ToString()))
        frm.ShowDialog()

        ' Setting the combo value to the picked ID fires its ValueChanged handler, which fills
        ' txtEmail.
        If gContactID > 0 Then
            cboSupContact.Value = gContactID
        End If

    End Sub

#End Region

#Region "Emailing"
    ''' <summary>
    ''' Builds and shows an Outlook draft for the current PO. It returns True once the draft is
    ''' displayed and False after any failure, which is reported in a message box.
    ''' </summary>
    Private Function EmailPurchaseOrder() As Boolean
        ' The plain HTML message is built first and is later placed into the signature template by
        ' GetQuoteBodyText.
        Dim StrBodyText As String = GetQuoteEmailBody()

        Try
            Me.Cursor = Cursors.WaitCursor

            CheckOutlook()

            ' If CheckOutlook could not bind an instance, moApp is Nothing here, and the outer
            ' Catch reports the failure.
            oEmail = moApp.CreateItem(Outlook.OlItemType.olMailItem)

            Try

                With oEmail
                    .To = txtEmail.Text
                    .Subject = "PO_No_" & gPurchaseOrderNumber
                    .BodyFormat = Microsoft.Office.Interop.Outlook.OlBodyFormat.olFormatHTML
                    ' The body is the signature file with the message and the employee name
                    ' substituted, not the message alone.
                    .HTMLBody = GetQuoteBodyText(StrBodyText)
                    .Importance = Outlook.OlImportance.olImportanceHigh
                    .ReadReceiptRequested = True
                    ' ResolveAll runs before the attachment is added; the item is saved and
                    ' displayed for the user to send, never sent directly.
                    .Recipients.ResolveAll()
                    ' The attachment path is built from gPurchaseOrderNumber. A missing file
                    ' throws here, and the inner Catch then reports every failure in this block as
                    ' a missing attachment.
                    .Attachments.Add("C:\PDF\PO_No_" & gPurchaseOrderNumber & ".pdf")
                    .Save()
                    .Display()
                End With

                Return True

            Catch ex As Exception
                MsgBox("Quote email attachment file does not exist.", MsgBoxStyle.Exclamation, "Error")
                Return False
            End Try
        Catch ex As Exception
            MsgBox("Error Email: " & ex.Message, MsgBoxStyle.Exclamation, "Error")
            Return False
        Finally
            ' The wait cursor is reset in Finally, so it clears on every return path.
            Me.Cursor = Cursors.Default
        End Try

    End Function
    ''' <summary>
    ''' Passes the message content through the signature template.
    ''' </summary>
    Private Function GetQuoteBodyText(ByVal content As String) As String
        Dim Body As New StringBuilder

        Body.Append(GetEmailSignature(content))
        Return Body.ToString

    End Function
    ''' <summary>
    ''' Reads the template path from the app settings key EmailSignature and fills in its
    ''' placeholders.
    ''' </summary>
    Private Function GetEmailSignature(ByVal content As String) As String
        Dim strSignature As String
        Dim strFile As String
        strFile = clsAppconfigSettings.ReadSetting("EmailSignature")
        strSignature = GetFileContents(strFile)
        Return ParseSignatureContents(strSignature, content)
    End Function
    ''' <summary>
    ''' Returns the whole text of a file; on any error it returns the exception message instead, so
    ''' a bad path turns that message into the email template.
    ''' </summary>
    Public Function GetFileContents(ByVal FullPath As String) As String
        Try
            Dim strContents As String
            Dim objReader As StreamReader
            objReader = New StreamReader(FullPath)
            strContents = objReader.ReadToEnd()
            objReader.Close()
            Return strContents
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Places the message where !MessageBody! appears and the styled gFullName where !EmployeeName!
    ''' appears. StringBuilder.Replace changes every occurrence, and a template without
    ''' !MessageBody! yields an email without the message.
    ''' </summary>
    Private Function ParseSignatureContents(ByVal contents As String, ByVal strBody As String) As String
        Dim parsedContents As New StringBuilder(contents)
        Dim sigText As New StringBuilder

        sigText.Append("<font style='font-family: tahoma;font-size: 10pt'>" & gFullName & "</font>")

        parsedContents.Replace("!MessageBody!", strBody)
        parsedContents.Replace("!EmployeeName!", sigText.ToString)
        Return parsedContents.ToString
    End Function
    ''' <summary>
    ''' Returns the fixed HTML greeting and instructions that go into the template, with each
    ''' paragraph styled in 10pt Tahoma.
    ''' </summary>
    Private Function GetQuoteEmailBody() As String
        Dim Body As New StringBuilder

        Body.Append("<font style='font-family: tahoma;font-size: 10pt'>Dear Sir/Madam</font>")
        Body.Append("<br>")
        Body.Append("<br>")
        Body.Append("<font style='font-family: tahoma;font-size: 10pt'>Please see attached PDF file with purchase order for your perusal.</font>")
        Body.Append("<br>")
        Body.Append("<font style='font-family: tahoma;font-size: 10pt'>(You can download a free PDF viewer from the following link: http://get.adobe.com/reader/)</font>")
        Body.Append("<br>")
        Body.Append("<br>")
        Body.Append("<font style='font-family: tahoma;font-size: 10pt'>Please contact us as soon as possible if you cannot open the file or process the purchase order.</font>")

        Return Body.ToString
    End Function

    ''' <summary>
    ''' Binds moApp to a running Outlook through GetObject. If that throws, a new instance is
    ''' created instead, and mbKillMe records which case happened.
    ''' </summary>
    Private Sub CheckOutlook()
        Try
            ' GetObject with an omitted path and a class name returns the running instance, and it
            ' throws when none is running.
            moApp = CType(GetObject(, "Outlook.Application"), Microsoft.Office.Interop.Outlook.Application)
            mbKillMe = False
        Catch ex As Exception
            'Start a new instance of Outlook if we can't find one
            If moApp Is Nothing Then
                moApp = New Microsoft.Office.Interop.Outlook.Application
                mbKillMe = True
                System.Windows.Forms.Application.DoEvents()
            End If
            moApp = New Microsoft.Office.Interop.Outlook.Application
            mbKillMe = True
        End Try
        'Something went wrong showing no apps are available
        If moApp Is Nothing Then
            MessageBox.Show("Outlook is not installed or available.", "Outlook", MessageBoxButtons.OK)
        Else
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Closes the row edit template with False, discarding the edits.
    ''' </summary>
    Private Sub btnTemplateCancel_Click(sender As Object, e As EventArgs) Handles btnTemplateCancel.Click
        dgItemEdit.Close(False)
    End Sub

    ''' <summary>
    ''' Saves the edited quantity and comment of one item line straight to the database, then closes
    ''' the template. CLng and CInt throw on empty or non-numeric text, and in that case the
    ''' template stays open.
    ''' </summary>
    Private Sub btnTemplateOk_Click(sender As Object, e As EventArgs) Handles btnTemplateOk.Click

        Dim lngPurchaseOrderItemID As Long = CLng(ugcpPurchaseOrderItemID.Text)
        Dim intPurchaseOrderItemQty As Integer = CInt(ugcpPurchaseOrderItemQty.Text)
        Dim strPurchaseOrderItemComment As String = ugcpPurchaseOrderItemComment.Text

        ' The modified timestamp is written in the same update call as the quantity and the
        ' comment.
        clsDbiPurchaseOrderItem.Update(lngPurchaseOrderItemID, New SqlClient.SqlParameter("@PurchaseOrderItemQty", intPurchaseOrderItemQty),
                                       New SqlClient.SqlParameter("@PurchaseOrderItemComment", strPurchaseOrderItemComment),
                                       New SqlClient.SqlParameter("@PurchaseOrderItemModified", Now))
        ' Closing with True commits the template values back to the grid row, so the grid matches
        ' what was just saved.
        dgItemEdit.Close(True)
    End Sub

End Class
