''' <summary>
''' Lets the user request quantities of a job's items for picking, and creates or edits one request
''' identified by the Guid passed to the constructor. Load fills the requester combo, then binds the
''' grid to the job's pick list, which gets two added integer columns. While binding, InitializeRow
''' fills each row's picked quantity and, for an existing request, its requested quantity. The note
''' and date of an existing request are then loaded. Save walks the grid rows and inserts, updates
''' or deletes one record per item, using the Require Qty cell and any record already stored for the
''' key, then closes the form.
''' </summary>
Public Class frmJobRequestPick

#Region "Member Variables"

    Dim frmParent As Form = Nothing

    ''' <summary>
    ''' Stays True until PopulateDG finishes DataBind, so requested quantities are read from the
    ''' database only for rows initialized during that first bind and later re-initialization cannot
    ''' overwrite user edits.
    ''' </summary>
    Private m_blnIsFirstLoad As Boolean = True

    Private Const m_strFormName = "frmJobRequestPick"

    ''' <summary>
    ''' Guid.Empty (what Nothing gives for a Guid) means a new request; any other value names an
    ''' existing request whose rows are loaded and reconciled on save.
    ''' </summary>
    Dim m_guidKeyID As Guid

    ''' <summary>
    ''' The scanner raises BarcodeScanned, and is unloaded in FormClosing.
    ''' </summary>
    Private WithEvents scScanner As New clsPosHardware


#End Region

    ''' <summary>
    ''' The key must be stored after InitializeComponent and before Load, because Load,
    ''' InitializeRow and Save all branch on it.
    ''' </summary>
    Public Sub New(ByVal guidKeyID As Guid)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_guidKeyID = guidKeyID
    End Sub

    Private Sub frmJobsView_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.Control = True And e.KeyCode = Keys.S Then
            Exit Sub
        End If

        ' Load sets KeyPreview, so Ctrl+X closes the form without saving even when a child control
        ' has focus.
        If e.Control = True And e.KeyCode = Keys.X Then
            Me.Close()
            Exit Sub
        End If
    End Sub

    ' Handle the barcode being scanned
    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        ProcessData(strBarcodeData)
    End Sub


    Private Sub ProcessData(ByVal strReceivedData As String)

    End Sub


    Private Sub PopulateDG()
        Try
            Dim ds As DataSet
            ds = clsDbilnkTaskItems.GetTaskItemPickListDataset(gJobID, True)

            ' Both columns are added to the table before binding so dg_InitializeLayout can
            ' configure them; every row starts with DBNull in both.
            ds.Tables(0).Columns.Add("Picked Qty", Type.GetType("System.Int32"))
            ds.Tables(0).Columns.Add("Require Qty", Type.GetType("System.Int32"))

            dg.DataSource = ds
            dg.DataBind()
            m_blnIsFirstLoad = False

        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try
    End Sub

    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.BorderStyle = CType(11, Infragistics.Win.UIElementBorderStyle)

        dg.DisplayLayout.Bands(0).PerformAutoResizeColumns(False, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.None)

        dg.DisplayLayout.Bands(0).Columns("JobID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True

        dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        ' The second assignment overrides Disabled, leaving these cells able to take focus but not
        ' edits; the same pairing follows for the next columns.
        dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly

        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Item Description"
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly

        dg.DisplayLayout.Bands(0).Columns("ItemTrackedBySerialNumber").Header.Caption = "Serial"
        dg.DisplayLayout.Bands(0).Columns("ItemTrackedBySerialNumber").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("ItemTrackedBySerialNumber").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly

        ' This database column is only captioned "Require Qty"; Save reads the added editable
        ' column of that name set up below, not this one.
        dg.DisplayLayout.Bands(0).Columns("lnkTaskItemsQuantity").Header.Caption = "Require Qty"
        dg.DisplayLayout.Bands(0).Columns("lnkTaskItemsQuantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns("lnkTaskItemsQuantity").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        dg.DisplayLayout.Bands(0).Columns("lnkTaskItemsQuantity").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
        dg.DisplayLayout.Bands(0).Columns("lnkTaskItemsQuantity").Width = 50

        dg.DisplayLayout.Bands(0).Columns("Picked Qty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
        dg.DisplayLayout.Bands(0).Columns("Picked Qty").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
        dg.DisplayLayout.Bands(0).Columns("Picked Qty").Width = 50

        dg.DisplayLayout.Bands(0).Columns("Require Qty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
        dg.DisplayLayout.Bands(0).Columns("Require Qty").CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right
        dg.DisplayLayout.Bands(0).Columns("Require Qty").Width = 50
        ' The default applies to rows added through the grid; bound rows keep DBNull unless
        ' InitializeRow fills them, and Save treats DBNull like zero.
        dg.DisplayLayout.Bands(0).Columns("Require Qty").DefaultCellValue = 0

    End Sub

    Private Sub dg_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles dg.InitializeRow
        Dim intQuantity As Integer
        ' The job and item ID go in with intQuantity, whose value afterwards becomes the row's
        ' Picked Qty.
        clsDbiJobItem.GetQuantity(gJobID, CLng(e.Row.Cells("ItemID").Value), intQuantity)

        e.Row.Cells("Picked Qty").Value = intQuantity

        ' Example: opened with an existing key, every row bound in PopulateDG gets its stored
        ' requested quantity; opened with Guid.Empty, Require Qty stays DBNull.
        If m_guidKeyID <> Nothing And m_blnIsFirstLoad = True Then
            e.Row.Cells("Require Qty").Value = clsDbiRequestPicking.GetRequestedQty(m_guidKeyID, CLng(e.Row.Cells("ItemID").Value))
        End If

    End Sub

    Private Sub PopulatecmbManager()
        Dim ds As DataSet

        Try
            ds = clsDbContacts.ContactByCompanyTypeGetDataset("Employee", True)

            cmbManager.DataSource = ds.Tables(0)
            cmbManager.ValueMember = "ContactID"
            cmbManager.DisplayMember = "ContactLastName"
            cmbManager.DataBind()

            ' A positive gContactID presets the requester and locks the combo; otherwise the user
            ' must pick one before Save will run.
            If gContactID > 0 Then
                cmbManager.Value = gContactID
                cmbManager.Enabled = False
            Else
                cmbManager.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("PopulateCombo :" & ex.Message)
        End Try
    End Sub

    Private Sub cmbManager_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbManager.InitializeLayout
        cmbManager.DisplayLayout.Bands(0).Columns("ContactID").Hidden = True
        cmbManager.DisplayLayout.Bands(0).Columns("ContactCode").Hidden = True
        cmbManager.DisplayLayout.Bands(0).Columns("ContactPosition").Hidden = True
        cmbManager.DisplayLayout.Bands(0).Columns("ContactFirstName").Header.Caption = "First Name"
        cmbManager.DisplayLayout.Bands(0).Columns("ContactFirstName").Width = 150
        cmbManager.DisplayLayout.Bands(0).Columns("ContactLastName").Header.Caption = "Last Name"
        cmbManager.DisplayLayout.Bands(0).Columns("ContactLastName").Width = 150
        cmbManager.DisplayLayout.Bands(0).Columns("CompanyName").Hidden = True
    End Sub

    Private Sub frmJobPickList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        scScanner.Unload()
    End Sub

    Private Sub frmJobPickList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.KeyPreview = True

        PopulatecmbManager()

        PopulateDG()

        ' Only the first returned row supplies the note and required date shown in the header
        ' controls.
        If m_guidKeyID <> Nothing Then
            Dim prmAry() As SqlClient.SqlParameter
            Dim ds As DataSet

            ReDim prmAry(0)
            prmAry(0) = New SqlClient.SqlParameter("@RequestPickingKey", m_guidKeyID)

            ds = clsDbiRequestPicking.GetDataSet(prmAry)

            If ds.Tables(0).Rows.Count >= 1 Then
                txtNote.Text = CStr(ds.Tables(0).Rows(0)("RequestPickingNote"))
                dtRequestPickingDate.Value = ds.Tables(0).Rows(0)("RequestPickingRequiredDate")
            End If

        End If

    End Sub

    Private Sub Save()
        ' One new Guid per save is shared by every row written in this call, both inserted and
        ' updated, so all of them end up under the same request key.
        Dim guidID As Guid = Guid.NewGuid
        Dim guidExistingID As Guid
        Dim intQuantity As Integer
        Dim lngItemID As Long
        Dim prmAry() As SqlClient.SqlParameter

        ' Without a requester, Save stops before touching any row, and the form stays open.
        If cmbManager.Value Is Nothing Then
            MessageBox.Show("Select requested by.", _
                            "Requested by", _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Information, _
                             MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In dg.Rows
            lngItemID = CLng(row.Cells("ItemID").Value)
            ' Looks up the stored record for this item under the request the form was opened with;
            ' for a new request no lookup is made.
            If m_guidKeyID <> Nothing Then
                guidExistingID = clsDbiRequestPicking.GetID(m_guidKeyID, lngItemID)
            End If

            ' Per row: quantity above zero updates the existing record or inserts one; zero,
            ' negative or blank deletes the existing record if there is one. Example: existing
            ' record with Require Qty 3 is updated, with 0 or blank it is deleted, and a new item
            ' with 3 is inserted.
            If row.Cells("Require Qty").Value Is DBNull.Value = False Then

                If row.Cells("Require Qty").Value > 0 Then

                    intQuantity = CInt(row.Cells("Require Qty").Value)

                    If guidExistingID <> Nothing Then
                        ReDim prmAry(3)
                        prmAry(0) = New SqlClient.SqlParameter("@RequestPickingNote", txtNote.Text)
                        prmAry(1) = New SqlClient.SqlParameter("@RequestPickingRequiredDate", dtRequestPickingDate.Value)
                        prmAry(2) = New SqlClient.SqlParameter("@RequestPickingQuantity", intQuantity)
                        ' The update also moves the existing record onto this save's new key.
                        prmAry(3) = New SqlClient.SqlParameter("@RequestPickingKey", guidID)

                        clsDbiRequestPicking.Update(guidExistingID, prmAry)

                    Else

                        ' The new record takes the job, the item, the current time, the header
                        ' note and date, the quantity, the selected requester converted to
                        ' Decimal, and this save's key.
                        clsDbiRequestPicking.Insert(gJobID, _
                                                    Nothing, _
                                                    lngItemID, _
                                                    Now, _
                                                    txtNote.Text, _
                                                    dtRequestPickingDate.Value, _
                                                    intQuantity, _
                                                    CDec(cmbManager.Value), _
                                                    Nothing, _
                                                    Nothing, _
                                                    Nothing, _
                                                    Nothing, _
                                                    guidID, _
                                                    False)

                    End If
                Else
                    If guidExistingID <> Nothing Then clsDbiRequestPicking.Delete(guidExistingID)
                End If
            Else
                If guidExistingID <> Nothing Then clsDbiRequestPicking.Delete(guidExistingID)
            End If
        Next

        ' The form closes once every row has been processed.
        Me.Close()

    End Sub 'Save

#Region "Toolbar"

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save()
    End Sub

#End Region

    ''' <summary>
    ''' Closes without calling Save, so grid edits are discarded.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub
End Class
