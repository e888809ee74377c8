Imports Microsoft.PointOfService
Imports Microsoft.Office.Interop

Partial Public Class frmItemAddEdit
    Inherits System.Windows.Forms.Form

    Private strItemType As String = "Standard"
#Region "Methodes"
    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
    End Sub

    Sub New(ByVal blnTopMost As Boolean)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        m_blnTopMost = blnTopMost
        Me.TopMost = blnTopMost
    End Sub
#End Region

#Region "Barcode Scanner Declares"
    Private WithEvents scScanner As New clsPosHardware

    Private Sub scScanner_BarcodeScanned(ByVal strBarcodeData As String) Handles scScanner.BarcodeScanned
        ReceivedData(strBarcodeData)
    End Sub

    Private Sub ReceivedData(ByVal strReceivedData As String)
        Try
            Me.scScanner.Disable()
            If Not String.IsNullOrEmpty(strReceivedData) Then
                'show results...
                Dim lngItemID As Long = clsDbiItem.GetID(strReceivedData)
                ' An ID of 0 means no item matches the code. The form keeps the item it was
                ' already showing.
                If lngItemID = 0 Then
                    MessageBox.Show("No item with this code is in the system...", "Invalid Code", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                Else
                    ' gItemID is set before PopulateForm, the same global that Load checks
                    ' (gItemID > 0) before populating.
                    gItemID = lngItemID
                    Call PopulateForm()
                End If
            Else
                ' Sleep to allow the user to read the info from the terminal display  
                System.Threading.Thread.Sleep(1000)
            End If

        Catch ex As System.Exception
            Call clsGeneralMethods.WriteToLogFile("ReceivedData", ex.Message)
            ' On any error the scanner is unloaded and loaded again, so the next scan starts from
            ' a fresh device session.
            Me.scScanner.Unload()
            ' Allow our UI to update
            Application.DoEvents()
            Me.scScanner.Load(2000)
        End Try
        Me.scScanner.Enable()
    End Sub
#End Region

#Region "Menu Privilege"
    ''' <summary>
    ''' Sets g_lngPrivilegeID, which Load then uses for the price view query, so this must run first
    ''' in Load.
    ''' </summary>
    Private Sub MenuPrivilege()
        Dim strMenuComponent As String
        Dim strMenuComponentChild As String
        Dim dsObj As DataSet
        Dim intRow As Integer
        Try
            g_lngPrivilegeID = clsDbxUsers.GetPrivilegeID(gUserID)
            dsObj = clsDbxFormMenu.GetDataSet(New System.Data.SqlClient.SqlParameter() {New SqlClient.SqlParameter("@FormMenuName", Me.Name), New SqlClient.SqlParameter("@PrivilegeID", g_lngPrivilegeID), New SqlClient.SqlParameter("@FormMenuIsActive", True)})
            ' Rows are applied in order. Any exception, such as a group or item key not on the
            ' explorer bar, ends the loop silently, so earlier rows stay applied and later rows
            ' are skipped.
            For intRow = 0 To dsObj.Tables(0).Rows.Count - 1
                strMenuComponent = dsObj.Tables(0).Rows(intRow).Item("FormMenuParent")
                strMenuComponentChild = dsObj.Tables(0).Rows(intRow).Item("FormMenuChild")
                'display the parent
                Me.UltraExplorerBar1.Groups.Item(strMenuComponent).Enabled = CBool(dsObj.Tables(0).Rows(intRow).Item("FormMenuParentEnable"))
                Me.UltraExplorerBar1.Groups.Item(strMenuComponent).Visible = CBool(dsObj.Tables(0).Rows(intRow).Item("FormMenuParentVisible"))

                'if child is not null enable or disable accordingly
                If Not String.IsNullOrEmpty(strMenuComponentChild) Then
                    ' A disabled child is hidden, not greyed out: its Visible is set from
                    ' FormMenuChildEnable. Only when the child is enabled does
                    ' FormMenuChildVisible decide visibility.
                    If dsObj.Tables(0).Rows(intRow).Item("FormMenuChildEnable") = False Then
                        Me.UltraExplorerBar1.Groups.Item(strMenuComponent).Items.Item(strMenuComponentChild).Visible = CBool(dsObj.Tables(0).Rows(intRow).Item("FormMenuChildEnable"))
                    ElseIf dsObj.Tables(0).Rows(intRow).Item("FormMenuChildVisible") = False Then
                        Me.UltraExplorerBar1.Groups.Item(strMenuComponent).Items.Item(strMenuComponentChild).Visible = CBool(dsObj.Tables(0).Rows(intRow).Item("FormMenuChildVisible"))
                    Else
                        Me.UltraExplorerBar1.Groups.Item(strMenuComponent).Items.Item(strMenuComponentChild).Visible = CBool(dsObj.Tables(0).Rows(intRow).Item("FormMenuChildVisible"))
                    End If
                    ' Else it is just the parent/group so do nothing


                End If

            Next intRow
        Catch ex As Exception
            'Exit the method
        End Try
    End Sub
#End Region

    Private Sub frmItemAddEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        txtItem.Text = ""       'to cause the value changed event to reset all data.
        txtAltItemNo.Text = "" 'to cause the value changed event to reset all data.
        ' Unloads the scanner that Load opened, so the form does not keep holding the device after
        ' it closes.
        Call scScanner.Unload()
    End Sub

    Private Sub frmItemAddEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'turn on security rights
        MenuPrivilege()
        Call scScanner.Load(2000)
        ' DoEvents lets the form paint and take focus before the combo boxes and item data are
        ' loaded.
        Call Me.txtItem.Focus()
        'Allow our UI to update
        Application.DoEvents()
        Call PopulateComboBoxes()
        If gItemID > 0 Then
            PopulateForm()
        End If
        Dim dsObj As DataSet = clsDbxPriceView.GetDataSet(New System.Data.SqlClient.SqlParameter() {New SqlClient.SqlParameter("@PrivilegeID", g_lngPrivilegeID)})
        ' Price rights are applied only when exactly one row matches. With zero or several rows,
        ' every price field keeps its designer visibility.
        If dsObj.Tables(0).Rows.Count = 1 Then
            Me.curCost.Visible = CBool(dsObj.Tables(0).Rows(0).Item("PriceViewCost"))
            ' The calculator button follows the cost right, so users who cannot see cost cannot
            ' reach it either.
            Me.btnCalc.Visible = CBool(dsObj.Tables(0).Rows(0).Item("PriceViewCost"))
            Me.curAvgCost.Visible = CBool(dsObj.Tables(0).Rows(0).Item("PriceViewAverage"))
            Me.curSalePrice.Visible = CBool(dsObj.Tables(0).Rows(0).Item("PriceViewSale"))
            Me.txtSalePriceLevel1.Visible = CBool(dsObj.Tables(0).Rows(0).Item("PriceViewSale1"))
            Me.txtSalePriceLevel2.Visible = CBool(dsObj.Tables(0).Rows(0).Item("PriceViewSale2"))
            Me.txtSalePriceLevel3.Visible = CBool(dsObj.Tables(0).Rows(0).Item("PriceViewSale3"))
            Me.txtSalePriceLevel4.Visible = CBool(dsObj.Tables(0).Rows(0).Item("PriceViewSale4"))
            Me.txtSalePriceLevel5.Visible = CBool(dsObj.Tables(0).Rows(0).Item("PriceViewSale5"))
        End If


    End Sub


End Class
