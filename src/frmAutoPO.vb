' Shows inventory items that have fallen to or below their minimum stock, works out how many packs
' of each to reorder, and turns the rows the user selects into purchase orders or a pricing
' export. Loading fills the filter combo boxes and then the grid; the search button queries again
' with the current filters. For ordering, the selected grid rows are copied into a dataset with
' the grid's schema, grouped by supplier ID, and passed to AutoOrder. AutoOrder writes one
' purchase order per supplier, exports its report, and emails it through Outlook automation. The
' current order's ID and number live in the globals gPurchaseOrderID and gPurchaseOrderNumber,
' which must be set before the email step reads them.
Imports CyrofenInventoryBusinessFramework
Imports CyrofenInventoryBusinessFramework.clsDatabaseFunctions
Imports CyrofenInventoryBusinessFramework.clsGeneralMethods
Imports System.Exception
Imports System.Text
Imports Microsoft.Office.Interop


Public Class frmAutoPO
    ''' <summary>
    ''' Outlook instance that CheckOutlook sets before each email, either by attaching to a running
    ''' instance or by starting a new one.
    ''' </summary>
    Private WithEvents moApp As Outlook.Application
    ''' <summary>
    ''' Set by CheckOutlook: False when an already running Outlook was found, True when this form
    ''' had to create the instance.
    ''' </summary>
    Private mbKillMe As Boolean = True
    ''' <summary>
    ''' Mail item built by EmailPurchaseOrder; each call replaces it with a new item.
    ''' </summary>
    Private oEmail As Outlook.MailItem
    Private cls As New clsSerialComm

    Private Sub frmAutoPO_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' The combo boxes are filled first so that a preselected category's text is already in
        ' cmbCategory.Text when it is used as a filter on the next line.
        PopulateComboBoxes()
        PopulateDG(txtItemNo.Text, cmbCategory.Text, cmbItemType.Text, txtDescription.Text)
    End Sub

    Private Sub PopulateComboBoxes()
        PopulateCategory()
        PopulateItemType()
    End Sub

    Private Sub PopulateCategory()
        Dim ds As DataSet = clsDatabaseFunctions.iCategoryGetDataset()
        cmbCategory.DataSource = ds
        cmbCategory.ValueMember = "CategoryID"
        cmbCategory.DisplayMember = "CategoryDescription"
        cmbCategory.DataBind()
        ' A category is preselected only when the global category ID is positive; otherwise the
        ' combo keeps its default and the category filter is whatever text it shows.
        If gCategoryID > 0 Then
            cmbCategory.Value = gCategoryID
        End If
    End Sub


    Private Sub PopulateItemType()
        cmbItemType.DataSource = clsGeneralMethods.getItemTypeTable()
    End Sub

    ''' <summary>
    ''' Each argument is a substring filter, so an empty string adds no restriction beyond excluding
    ''' null values. The computed reorder quantity is written into the dataset that the grid is
    ''' bound to.
    ''' </summary>
    Private Sub PopulateDG(ByVal strItemNo As String, ByVal strCategory As String, ByVal strType As String, ByVal strDescription As String)
        Try
            Dim ds As DataSet = Nothing
            Dim intStock As Integer = 0
            Dim intMin As Integer = 0
            Dim intMax As Integer = 0
            Dim intPack As Integer = 0
            Dim intLeft As Integer = 0
            Dim intReorder As Integer = 0
            Dim i As Integer = 0
            ' Selects items whose stock is at or below their minimum, skipping items whose minimum
            ' equals their maximum, joined to category and supplier and sorted by supplier name.
            ' Each filter value has its single quotes doubled before it is placed inside a LIKE
            ' '%...%' pattern.
            Dim strSQL As String = "SELECT dbo.xCompanies.CompanyName, dbo.iItem.ItemNo, dbo.iItem.ItemSupplierPartNo, dbo.iItem.ItemDescription, " & _
                "dbo.iInventory.InventoryID, dbo.iCategory.CategoryID, dbo.iInventory.InventoryInStockQty, dbo.iInventory.InventoryMinStockQty, dbo.iInventory.InventoryMaxStockQty, " & _
                "dbo.iInventory.InventoryPackedQty, dbo.iInventory.InventoryReorderStockQty, dbo.iItem.ItemID, " & _
                "dbo.iItem.ItemType, dbo.iItem.ItemIsInactive, dbo.iCategory.CategoryDescription, dbo.iItem.iSupplierCompanyID " & _
                "FROM dbo.iInventory INNER JOIN dbo.iItem ON dbo.iInventory.ItemID = dbo.iItem.ItemID " & _
                "INNER JOIN dbo.iCategory ON dbo.iItem.CategoryID = dbo.iCategory.CategoryID INNER JOIN dbo.xCompanies ON dbo.iItem.iSupplierCompanyID = dbo.xCompanies.CompanyID " & _
                "WHERE (dbo.iItem.ItemNo LIKE '%" & Replace(strItemNo, "'", "''") & "%') AND (dbo.iItem.ItemDescription LIKE '%" & Replace(strDescription, "'", "''") & "%') AND (dbo.iCategory.CategoryDescription LIKE '%" & Replace(strCategory, "'", "''") & "%') AND (dbo.iItem.ItemType LIKE '%" & Replace(strType, "'", "''") & "%') AND " & _
                "(dbo.iInventory.InventoryInStockQty <= dbo.iInventory.InventoryMinStockQty) AND (dbo.iInventory.InventoryMinStockQty <> dbo.iInventory.InventoryMaxStockQty) " & _
                "ORDER BY dbo.xCompanies.CompanyName"

            ' The connection string comes from the ConnectionString app setting.
            ds = SQLHelper.ExecuteDataSet(System.Configuration.ConfigurationManager.AppSettings("ConnectionString"), CommandType.Text, strSQL, Nothing)
            If ds.Tables(0).Rows.Count > 0 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    intMin = ds.Tables(0).Rows(i).Item("InventoryMinStockQty")
                    intMax = ds.Tables(0).Rows(i).Item("InventoryMaxStockQty")
                    intStock = ds.Tables(0).Rows(i).Item("InventoryInStockQty")
                    intPack = ds.Tables(0).Rows(i).Item("InventoryPackedQty")
                    ' intLeft is the number of units needed to bring stock back up to the maximum.
                    intLeft = intMax - intStock
                    ' The suggested quantity counts packs, not units, and is rounded up. For
                    ' example, max 50, stock 8 and pack 12 give 42 units left; 42 Mod 12 is 6, so
                    ' the result is 42 \ 12 + 1 = 4 packs. A pack of zero skips the division.
                    If intPack > 0 Then
                        If (intLeft Mod intPack) = 0 Then
                            intReorder = intLeft \ intPack
                        Else
                            intReorder = (intLeft \ intPack) + 1
                        End If
                    End If
                    ' Only the in-memory row changes. Nothing here writes it back, and it becomes
                    ' the grid's Suggest Reorder Qty value.
                    ds.Tables(0).Rows(i).Item("InventoryReorderStockQty") = intReorder
                Next i
            End If
            dg.DataSource = ds
            ' Activates the first row, and DoEvents lets the grid finish processing before the
            ' position label is set.
            dg.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.FirstRowInGrid)
            Application.DoEvents()
            txtGridLocation.Text = 1 & " of " & dg.Rows.Count
        Catch ex As Exception
            ' Any failure in querying or binding is reported with the method name as a prefix, and
            ' the grid keeps its previous contents.
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Runs when the grid binds to the dataset. The key columns are hidden but still hold values,
    ''' and the Auto Order and Get Pricing handlers read those values from the selected rows.
    ''' </summary>
    Private Sub dg_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout

        dg.DisplayLayout.Bands(0).Columns("ItemID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("InventoryID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemType").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("ItemIsInactive").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("iSupplierCompanyID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("CategoryID").Hidden = True

        dg.DisplayLayout.Bands(0).Columns("ItemNo").Header.Caption = "Item No"
        dg.DisplayLayout.Bands(0).Columns("ItemNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit

        dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").Header.Caption = "Supplier PartNo"
        dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("ItemSupplierPartNo").Width = 100

        dg.DisplayLayout.Bands(0).Columns("CompanyName").Header.Caption = "Supplier"
        dg.DisplayLayout.Bands(0).Columns("CompanyName").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("CompanyName").Width = 150

        dg.DisplayLayout.Bands(0).Columns("InventoryMinStockQty").Header.Caption = "Min Qty"
        dg.DisplayLayout.Bands(0).Columns("InventoryMinStockQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("InventoryMinStockQty").Width = 100

        dg.DisplayLayout.Bands(0).Columns("InventoryMaxStockQty").Header.Caption = "Max Qty"
        dg.DisplayLayout.Bands(0).Columns("InventoryMaxStockQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("InventoryMaxStockQty").Width = 100

        dg.DisplayLayout.Bands(0).Columns("InventoryInStockQty").Header.Caption = "In stock Qty"
        dg.DisplayLayout.Bands(0).Columns("InventoryInStockQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("InventoryInStockQty").Width = 100

        dg.DisplayLayout.Bands(0).Columns("InventoryPackedQty").Header.Caption = "Pack Qty"
        dg.DisplayLayout.Bands(0).Columns("InventoryPackedQty").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("InventoryPackedQty").Width = 100

        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("ItemDescription").Width = 330

        dg.DisplayLayout.Bands(0).Columns("CategoryDescription").Header.Caption = "Category"
        dg.DisplayLayout.Bands(0).Columns("CategoryDescription").CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("CategoryDescription").Width = 130

        ' This is the only visible column not set to NoEdit, so the user can change the suggested
        ' quantity. Auto Order copies the edited value and uses it as the ordered quantity.
        dg.DisplayLayout.Bands(0).Columns("InventoryReorderStockQty").Header.Caption = "Suggest Reorder Qty"


    End Sub

    ''' <summary>
    ''' Each navigation button acts only when the grid has more than one row. The label shows the
    ''' active row's zero-based index plus one, and errors such as a missing active row are ignored.
    ''' </summary>
    Private Sub btnGridNext_Click(sender As Object, e As EventArgs) Handles btnGridNext.Click
        Try
            If dg.Rows.Count > 1 Then
                dg.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.NextRow)
                txtGridLocation.Text = (dg.ActiveRow.Index + 1) & " of " & dg.Rows.Count
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnGridFinalRecord_Click(sender As Object, e As EventArgs) Handles btnGridFinalRecord.Click
        Try
            If dg.Rows.Count > 1 Then
                dg.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.LastRowInGrid)
                txtGridLocation.Text = (dg.ActiveRow.Index + 1) & " of " & dg.Rows.Count
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnGridPrevious_Click(sender As Object, e As EventArgs) Handles btnGridPrevious.Click
        Try
            If dg.Rows.Count > 1 Then
                dg.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.PrevRow)
                txtGridLocation.Text = (dg.ActiveRow.Index + 1) & " of " & dg.Rows.Count
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnGridStart_Click(sender As Object, e As EventArgs) Handles btnGridStart.Click
        Try
            If dg.Rows.Count > 1 Then
                dg.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.FirstRowInGrid)
                txtGridLocation.Text = (dg.ActiveRow.Index + 1) & " of " & dg.Rows.Count
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking the box clears every selection. Because the grid handlers at the end of the class
    ''' uncheck it, clicking or activating a row after Select All also clears the whole selection.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkSelectAll.CheckedChanged
        If chkSelectAll.Checked Then
            SelectAllGridRows()
        Else
            SelectNoGridRow()
        End If
    End Sub

    Private Sub SelectAllGridRows()
        If dg.Rows.Count > 0 Then
            Dim i As Integer = 0
            For i = 0 To dg.Rows.Count - 1
                dg.Rows(i).Selected = True
            Next
        End If
    End Sub

    Private Sub SelectNoGridRow()
        If dg.Rows.Count > 0 Then
            Dim i As Integer = 0
            For i = 0 To dg.Rows.Count - 1
                dg.Rows(i).Selected = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Looks up a company ID by name with the type Supplier. If the lookup throws, the error is
    ''' shown and the function returns the default Long value of 0.
    ''' </summary>
    Private Function getSupplierID(ByVal strSupplier As String) As Long
        Try
            getSupplierID = clsGeneralMethods.getCompanyID(strSupplier, "Supplier")
        Catch ex As Exception
            MsgBox("getSupplierID: " & ex.Message)
        End Try
    End Function
    ''' <summary>
    ''' A PO number is the current date as yyMMdd followed by a three-digit sequence from
    ''' GetPOSequence.
    ''' </summary>
    Private Function GeneratePONumber() As String
        Dim strPONo As String = ""
        strPONo = Now.ToString("yyMMdd") & Me.GetPOSequence(Now.ToString("yyMMdd"))
        GeneratePONumber = strPONo
    End Function
    ''' <summary>
    ''' Orders are fetched by the date prefix passed in. With none found, or when the first row was
    ''' not placed today, the sequence restarts at 001. Otherwise it is the row count plus one, so
    ''' two orders already placed today give 003.
    ''' </summary>
    Private Function GetPOSequence(ByVal strCurrentPONumber As String) As String
        Dim ds As DataSet = clsDatabaseFunctions.PurchaseOrderGetDataset(strCurrentPONumber, False)
        If ds.Tables(0).Rows.Count = 0 Then
            Return "001"
        Else
            Dim dtDatePlaced As Date = ds.Tables(0).Rows(0).Item("PurchaseOrderDatePlaced")
            If dtDatePlaced <> Now.Date Then
                Return "001"
            Else
                Dim intPOCount As Integer = ds.Tables(0).Rows.Count + 1
                Return intPOCount.ToString("000")
            End If
        End If

    End Function

    ''' <summary>
    ''' strSupArr holds distinct supplier IDs as strings, and dsItemList holds the selected rows.
    ''' The work is done on a shallow clone of the list and a copy of the dataset, so entries can be
    ''' removed without changing the caller's objects.
    ''' </summary>
    Private Sub AutoOrder(strSupArr As ArrayList, dsItemList As DataSet)
        Dim strPONumber As String = ""
        Dim strEmployeeName As String = ""
        Dim strCompanyName As String = ""
        Dim strEmail As String = ""
        Dim strDeliveryAddress As String = ""
        Dim strCollection As String = ""
        Dim strPlacedBy As String = ""
        Dim strNotes As String = ""
        Dim strBillingAddress As String = ""
        Dim blnInserted As Boolean = False
        Dim lngPurchseOrderID As Long = 0
        Dim dtDateOrdered As Date = Nothing
        Dim ar As ArrayList = strSupArr.Clone
        Dim ds As DataSet = dsItemList.Copy
        Dim blnPOSaved As Boolean = False
        Dim blnContinue As Boolean = True
        Dim blnSent As Boolean = True
        If ds Is Nothing Then Exit Sub
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim i As Integer = 0

            ' First pass: for each item already on an order, the matching row in the copy is
            ' marked deleted. The outer loop reads the original dataset, so its indexes do not
            ' shift as rows in the copy change.
            For i = 0 To dsItemList.Tables(0).Rows.Count - 1
                If clsGeneralMethods.CheckIfItemOrdered(dsItemList.Tables(0).Rows(i).Item("ItemID").ToString) Then
                    Dim j As Integer = 0
                    For j = 0 To ds.Tables(0).Rows.Count - 1
                        If ds.Tables(0).Rows(j).Item("ItemID").ToString.Equals(dsItemList.Tables(0).Rows(i).Item("ItemID").ToString) Then
                            ds.Tables(0).Rows(j).Delete()
                            Exit For
                        End If
                    Next
                End If
            Next

            Dim k As Integer = 0
            ' Second pass: a supplier is removed from ar when no row in the copy belongs to it.
            ' The loop walks strSupArr while removing from ar, so the collection being enumerated
            ' is never modified.
            For k = 0 To strSupArr.Count - 1
                blnContinue = True
                For Each drOKToOrder As DataRow In ds.Tables(0).Rows
                    If strSupArr(k).Equals(drOKToOrder("iSupplierCompanyID").ToString) Then
                        blnContinue = False
                        Exit For
                    End If
                Next
                If blnContinue Then
                    ar.Remove(strSupArr(k))
                End If
            Next
            ' When no supplier or no row is left, the user is told the items are already ordered
            ' and nothing is created.
            If ar.Count < 1 Or ds.Tables(0).Rows.Count < 1 Then
                MsgBox("Items have been ordered! Please see Purchase Orders.", MsgBoxStyle.Information, "Auto PO")
                Exit Sub
            End If


            ' One purchase order is created per remaining supplier. It gets a fresh number, the
            ' supplier's email, the current user as both employee and placer, this company's name
            ' and address as the delivery address, empty notes and billing address, and the status
            ' Auto Created.
            For Each strSup As String In ar
                strCompanyName = clsGeneralMethods.GetCompanyName(strSup)
                strPONumber = GeneratePONumber()
                strEmail = clsGeneralMethods.GetCompanyEmail(strSup)
                strPlacedBy = clsGeneralMethods.GetCurrentUserName(gUserID)
                strEmployeeName = strPlacedBy
                strDeliveryAddress = clsGeneralMethods.GetCompanyName(gInternalCompanyID) + vbCrLf + clsGeneralMethods.GetCompanyAddress(gInternalCompanyID)
                blnPOSaved = clsDatabaseFunctions.PurchaseOrderInsert(strPONumber, Now, Now, "Auto Created", strSup, strCompanyName, strEmail, strEmployeeName, strPlacedBy, strDeliveryAddress, strNotes, strBillingAddress, False)
                If blnPOSaved Then
                    ' The new order is read back by its number to get its ID. The two globals must
                    ' be set here because the item inserts use the ID and EmailPurchaseOrder
                    ' builds the subject and attachment name from the number.
                    Dim ds2 As DataSet = clsDatabaseFunctions.PurchaseOrderGetDatasetByPurchaseOrderNo(strPONumber, False)
                    gPurchaseOrderID = ds2.Tables(0).Rows(0).Item("PurchaseOrderID")
                    gPurchaseOrderNumber = strPONumber
                    For Each dr As DataRow In ds.Tables(0).Rows
                        ' Items are checked again for existing orders. Only rows for this supplier
                        ' are added, using the reorder quantity from the grid, whether suggested
                        ' or edited.
                        If clsGeneralMethods.CheckIfItemOrdered(dr("ItemID").ToString) = False Then
                            If dr("iSupplierCompanyID").ToString.Equals(strSup) Then
                                If clsDatabaseFunctions.PurchaseOrderItemInsert(gPurchaseOrderID, dr("ItemID").ToString, dr("InventoryReorderStockQty").ToString, 0) = False Then blnPOSaved = False
                            End If
                        End If
                    Next
                    ' The order is emailed only if the report export succeeds. A successful send
                    ' sets the status to Emailed, while a failed send clears blnSent for the final
                    ' message.
                    Dim blnExported As Boolean = clsGeneralMethods.ExportPOReportToDisk()
                    If blnExported Then
                        Dim blnEmailed As Boolean = EmailPurchaseOrder(strEmail)
                        If blnEmailed Then
                            blnPOSaved = clsDatabaseFunctions.PurchaseOrderUpdateStatus(gPurchaseOrderID, "Emailed")
                        Else
                            blnSent = False
                        End If
                    End If
                End If
            Next
            ' blnPOSaved is reassigned for each supplier, so it reflects the last order processed.
            ' blnSent stays False once any email has failed.
            If blnPOSaved And blnSent Then
                MsgBox("Purchase Order(s) created and emailed.", MsgBoxStyle.Information, "Auto PO Sent")
            ElseIf blnPOSaved And blnSent = False Then
                MsgBox("Purchase Order(s) created." & vbCrLf & "Some PO can not be sent." & vbCrLf & "Please check email details.", MsgBoxStyle.Information, "Auto PO Sent")
            Else
                MsgBox("Purchase Order(s) can not be created.", MsgBoxStyle.Information, "Auto PO Error")
            End If

            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' An exception anywhere above only resets the cursor and shows no message.
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' GetObject attaches to a running Outlook and throws when none is available. In that case a
    ''' new instance is created and mbKillMe records that this form started it.
    ''' </summary>
    Private Sub CheckOutlook()
        Try
            moApp = GetObject(vbNullString, "Outlook.Application")
            mbKillMe = False
        Catch ex As Exception
            If moApp Is Nothing Then
                moApp = New Outlook.ApplicationClass
                mbKillMe = True
                Application.DoEvents()
            End If
            moApp = New Outlook.ApplicationClass
            mbKillMe = True
        End Try

        ' moApp is still Nothing only if neither attaching nor creating an instance produced one.
        If moApp Is Nothing Then
            MessageBox.Show("Outlook is not installed or available.", "Outlook", MessageBoxButtons.OK)
        End If
    End Sub
    ''' <summary>
    ''' Builds the fixed HTML message text in Tahoma 10pt. It is substituted into the signature
    ''' template rather than sent on its own.
    ''' </summary>
    Private Function GetQuoteEmailBody() As String
        Dim sb As New StringBuilder
        sb.Append("<font style='font-family: tahoma;font-size: 10pt'>Dear Sir/Madam</font>")
        sb.Append("<br>")
        sb.Append("<br>")
        sb.Append("<font style='font-family: tahoma;font-size: 10pt'>Please see attached PDF file with purchase order for your perusal.</font>")
        sb.Append("<br>")
        sb.Append("<font style='font-family: tahoma;font-size: 10pt'>(You can download a free PDF viewer from the following link: http://get.adobe.com/reader/)</font>")
        sb.Append("<br>")
        sb.Append("<br>")
        sb.Append("<font style='font-family: tahoma;font-size: 10pt'>Please contact us as soon as possible if you cannot open the file or process the purchase order.</font>")
        Return sb.ToString
    End Function
    ''' <summary>
    ''' The template path is read from the EmailSignature setting, and the template is filled in by
    ''' ParseSignatureContents.
    ''' </summary>
    Private Function GetEmailSignature(ByVal content As String) As String
        Dim strSig As String = Nothing
        Dim strFile As String = clsAppconfigSettings.ReadSetting("EmailSignature")
        strSig = Me.GetFileContents(strFile)
        Return Me.ParseSignatureContents(strSig, content)
    End Function
    ''' <summary>
    ''' Reads the whole file as text. On any error the exception message is returned in place of the
    ''' contents, and that message is then treated as the template.
    ''' </summary>
    Public Function GetFileContents(ByVal FullPath As String) As String
        Try
            Dim strContents As String
            Dim objReader As System.IO.StreamReader
            objReader = New System.IO.StreamReader(FullPath)

            strContents = objReader.ReadToEnd()

            objReader.Close()
            Return strContents
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Replaces the !MessageBody! placeholder with the message text and !EmployeeName! with
    ''' gFullName in the same font. A template without these placeholders is returned unchanged, so
    ''' the body appears only where the template contains !MessageBody!.
    ''' </summary>
    Private Function ParseSignatureContents(ByVal contents As String, ByVal strBody As String) As String
        Dim strbuilder As StringBuilder = New StringBuilder(contents)
        Dim sigText As StringBuilder
        sigText = New StringBuilder
        sigText.Append("<font style='font-family: tahoma;font-size: 10pt'>" + gFullName + "</font>")
        strbuilder.Replace("!MessageBody!", strBody)
        strbuilder.Replace("!EmployeeName!", sigText.ToString)
        Return strbuilder.ToString
    End Function

    ''' <summary>
    ''' The final HTML body is the filled-in signature template, which contains the message body.
    ''' </summary>
    Private Function GetQuoteBodyText(ByVal content As String) As String
        Dim sb As New StringBuilder
        sb.Append(Me.GetEmailSignature(content))
        Return sb.ToString
    End Function


    ''' <summary>
    ''' The steps run in this order: make Outlook available, create a mail item, set high importance
    ''' and a read receipt, resolve recipients, attach the exported PDF named after
    ''' gPurchaseOrderNumber, save, then send. The result is True only when all of these steps
    ''' succeed.
    ''' </summary>
    Private Function EmailPurchaseOrder(ByVal strEmailTo As String) As Boolean
        Dim strBody As String = GetQuoteEmailBody()
        Try
            Me.Cursor = Cursors.WaitCursor
            CheckOutlook()
            oEmail = moApp.CreateItem(Outlook.OlItemType.olMailItem)
            Try
                With oEmail
                    .To = strEmailTo
                    .Subject = "PO_No_" & gPurchaseOrderNumber
                    .BodyFormat = Outlook.OlBodyFormat.olFormatHTML
                    .HTMLBody = GetQuoteBodyText(strBody)
                    .Importance = Outlook.OlImportance.olImportanceHigh
                    .ReadReceiptRequested = True
                    .Recipients.ResolveAll()
                    .Attachments.Add("C:\PDF\PO_No_" & gPurchaseOrderNumber & ".pdf")
                    .Save()
                    .Send()
                End With
                EmailPurchaseOrder = True
            Catch ex1 As Exception
                EmailPurchaseOrder = False
                MsgBox("Error Emailing PO!" & vbNewLine & ex1.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "PO Email Error")
            End Try
        Catch ex As Exception
            EmailPurchaseOrder = False
            MsgBox("Error Email: " & ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "PO Email Error")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Returns distinct supplier IDs as strings in the order they first appear. A Nothing dataset
    ''' gives an empty list, and the capacity of 5 is only an initial size.
    ''' </summary>
    Private Function GetOrderSuppliers(ByVal ds As DataSet) As ArrayList
        Dim arSuppliers As New ArrayList(5)
        Dim strTempSupplier As String = ""

        If Not ds Is Nothing Then
            For Each dr As DataRow In ds.Tables(0).Rows
                If Not arSuppliers.Contains(dr("iSupplierCompanyID").ToString) Then
                    arSuppliers.Add(dr("iSupplierCompanyID").ToString)
                End If
            Next
        End If
        Return arSuppliers
    End Function

    ''' <summary>
    ''' Queries again using the current text of all four filters.
    ''' </summary>
    Private Sub btnSearch_Click(sender As System.Object, e As EventArgs) Handles btnSearch.Click
        PopulateDG(txtItemNo.Text, cmbCategory.Text, cmbItemType.Text, txtDescription.Text)
    End Sub

    ''' <summary>
    ''' Menu clicks are handled by group text and then item text. Items outside the Orders group do
    ''' nothing.
    ''' </summary>
    Private Sub UltraExplorerBar1_ItemClick(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Select Case e.Item.Group.Text
            Case "Orders"
                Select Case e.Item.Text
                    Case "Auto Order"
                        Dim dsAutoPO As DataSet = Nothing
                        Dim dsSource As DataSet = Nothing
                        Dim drNew As DataRow
                        Dim arSuppliers As New ArrayList(5)
                        ' The grid is assumed to be bound to the DataSet from PopulateDG. Clone
                        ' copies only the schema, so the new table starts empty and accepts the
                        ' same columns.
                        dsSource = dg.DataSource
                        dsAutoPO = dsSource.Clone
                        dsAutoPO.Tables(0).Clear()
                        ' At least one grid row must be selected; the active row alone does not
                        ' count.
                        If dg.Selected.Rows.Count = 0 Then
                            MsgBox("Please select item(s)." & vbCrLf & "Click on Rows' buttons to select." & vbCrLf & "Use Ctrl key for multiple selections.", MsgBoxStyle.Information, "Purchase Order")
                            Exit Sub
                        End If
                        ' Every column, including the hidden ones, is copied from each selected
                        ' row, so AutoOrder gets the supplier ID, item ID and any edited reorder
                        ' quantity.
                        For Each dgr As Infragistics.Win.UltraWinGrid.UltraGridRow In dg.Selected.Rows

                            drNew = dsAutoPO.Tables(0).NewRow

                            drNew("InventoryID") = dgr.Cells("InventoryID").Value
                            drNew("InventoryMinStockQty") = dgr.Cells("InventoryMinStockQty").Value
                            drNew("InventoryMaxStockQty") = dgr.Cells("InventoryMaxStockQty").Value
                            drNew("InventoryReorderStockQty") = dgr.Cells("InventoryReorderStockQty").Value
                            drNew("InventoryPackedQty") = dgr.Cells("InventoryPackedQty").Value
                            drNew("ItemID") = dgr.Cells("ItemID").Value
                            drNew("ItemNo") = dgr.Cells("ItemNo").Value
                            drNew("ItemDescription") = dgr.Cells("ItemDescription").Value
                            drNew("ItemSupplierPartNo") = dgr.Cells("ItemSupplierPartNo").Value
                            drNew("CompanyName") = dgr.Cells("CompanyName").Value
                            drNew("ItemType") = dgr.Cells("ItemType").Value
                            drNew("ItemIsInactive") = dgr.Cells("ItemIsInactive").Value
                            drNew("CategoryID") = dgr.Cells("CategoryID").Value
                            drNew("CategoryDescription") = dgr.Cells("CategoryDescription").Value
                            drNew("InventoryInStockQty") = dgr.Cells("InventoryInStockQty").Value
                            drNew("iSupplierCompanyID") = dgr.Cells("iSupplierCompanyID").Value

                            dsAutoPO.Tables(0).Rows.Add(drNew)

                        Next
                        ' Suppliers are taken from the selected rows only, and AutoOrder creates
                        ' one order for each of them.
                        arSuppliers = GetOrderSuppliers(dsAutoPO)
                        AutoOrder(arSuppliers, dsAutoPO)
                    Case "Get Pricing"
                        Dim dsAutoPO As DataSet = Nothing
                        Dim dsSource As DataSet = Nothing
                        Dim drNew As DataRow
                        Dim blnExported As Boolean = False
                        Dim arSuppliers As New ArrayList(5)
                        dsSource = dg.DataSource
                        dsAutoPO = dsSource.Clone
                        dsAutoPO.Tables(0).Clear()
                        If dg.Selected.Rows.Count = 0 Then
                            MsgBox("Please select item(s)." & vbCrLf & "Click on Rows' buttons to select." & vbCrLf & "Use Ctrl key for multiple selections.", MsgBoxStyle.Information, "Purchase Order")
                            Exit Sub
                        End If
                        ' The same row copy as Auto Order, but the rows go to the pricing export
                        ' instead of becoming orders.
                        For Each dgr As Infragistics.Win.UltraWinGrid.UltraGridRow In dg.Selected.Rows
                            drNew = dsAutoPO.Tables(0).NewRow

                            drNew("InventoryID") = dgr.Cells("InventoryID").Value
                            drNew("InventoryMinStockQty") = dgr.Cells("InventoryMinStockQty").Value
                            drNew("InventoryMaxStockQty") = dgr.Cells("InventoryMaxStockQty").Value
                            drNew("InventoryReorderStockQty") = dgr.Cells("InventoryReorderStockQty").Value
                            drNew("InventoryPackedQty") = dgr.Cells("InventoryPackedQty").Value
                            drNew("ItemID") = dgr.Cells("ItemID").Value
                            drNew("ItemNo") = dgr.Cells("ItemNo").Value
                            drNew("ItemDescription") = dgr.Cells("ItemDescription").Value
                            drNew("ItemSupplierPartNo") = dgr.Cells("ItemSupplierPartNo").Value
                            drNew("CompanyName") = dgr.Cells("CompanyName").Value
                            drNew("ItemType") = dgr.Cells("ItemType").Value
                            drNew("ItemIsInactive") = dgr.Cells("ItemIsInactive").Value
                            drNew("CategoryID") = dgr.Cells("CategoryID").Value
                            drNew("CategoryDescription") = dgr.Cells("CategoryDescription").Value
                            drNew("InventoryInStockQty") = dgr.Cells("InventoryInStockQty").Value
                            drNew("iSupplierCompanyID") = dgr.Cells("iSupplierCompanyID").Value

                            dsAutoPO.Tables(0).Rows.Add(drNew)


                        Next
                        blnExported = clsGeneralMethods.ExportItemsForGettingPricing(dsAutoPO)

                    Case "Exit"
                        Me.Close()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Each of these grid interactions unchecks Select All, which clears all row selections through
    ''' its CheckedChanged handler.
    ''' </summary>
    Private Sub dg_AfterCellActivate(sender As Object, e As EventArgs) Handles dg.AfterCellActivate
        If chkSelectAll.Checked Then chkSelectAll.Checked = False
    End Sub

    Private Sub dg_AfterRowActivate(sender As Object, e As EventArgs) Handles dg.AfterRowActivate
        If chkSelectAll.Checked Then chkSelectAll.Checked = False
    End Sub

    Private Sub dg_DoubleClickRow(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles dg.DoubleClickRow
        If chkSelectAll.Checked Then chkSelectAll.Checked = False
    End Sub

    Private Sub dg_ClickCellButton(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles dg.ClickCellButton
        If chkSelectAll.Checked Then chkSelectAll.Checked = False
    End Sub
End Class
