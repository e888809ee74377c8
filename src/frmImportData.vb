Imports System.IO
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' This dialog imports records from the first worksheet of an Excel workbook into items, companies
''' or contacts, chosen in cmbTable.
''' </summary>
Public Class frmImportData
    Private Sub frmImportData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateTableCombo()
    End Sub
    ''' <summary>
    ''' ControlBox is off on this form, so this button is the visible way to close it.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The file path is checked before the table, and the import runs only when both are filled.
    ''' The label is cleared first so that an earlier result does not stay on screen.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        lblMsg.Visible = False
        lblMsg.Text = ""
        If txtFilePath.Text = "" Then
            MsgBox("Please specify a file to import.", MsgBoxStyle.Exclamation, "Import Data")
        Else
            If cmbTable.Text = "" Then
                MsgBox("Please specify a table to import to.", MsgBoxStyle.Exclamation, "Import Data")
            Else
                ' The combo text is passed as typed, so it must be one of Item, Company or
                ' Contact.
                ImportData(cmbTable.Text)
            End If
        End If
    End Sub
    Sub PopulateTableCombo()
        cmbTable.DataSource = getTableDataTable()
    End Sub

    ''' <summary>
    ''' The names in this list must match the Case labels in ImportData exactly. Any other text in
    ''' the combo does nothing there.
    ''' </summary>
    Function getTableDataTable() As DataTable
        Dim Table As New DataTable("Table")
        Dim column As DataColumn
        Dim row As DataRow
        column = New DataColumn()
        column.DataType = System.Type.GetType("System.String")
        column.ColumnName = "Table"
        column.AutoIncrement = False
        column.ReadOnly = False
        column.Unique = False
        Table.Columns.Add(column)


        row = Table.NewRow()
        row("Table") = "Item"
        Table.Rows.Add(row)

        row = Table.NewRow()
        row("Table") = "Company"
        Table.Rows.Add(row)

        row = Table.NewRow()
        row("Table") = "Contact"
        Table.Rows.Add(row)

        Return Table
    End Function
    ''' <summary>
    ''' The chosen file is opened only to prove it can be read. The path is stored only when
    ''' OpenFile returned a stream.
    ''' </summary>
    Private Sub btnLook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLook.Click
        Dim myFSTREAM As Stream = Nothing
        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.InitialDirectory = "c:\"
        openFileDialog1.Filter = "xls files (*.xls)|*.xls|xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*"
        openFileDialog1.FilterIndex = 1
        ' RestoreDirectory puts the current directory back after the dialog closes.
        openFileDialog1.RestoreDirectory = True

        If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Try

                myFSTREAM = openFileDialog1.OpenFile()
                If (Not (myFSTREAM) Is Nothing) Then

                    txtFilePath.Text = openFileDialog1.FileName
                End If


            Catch Ex As Exception

                MessageBox.Show("Cannot read file from disk. Original error: " + Ex.Message)

            Finally
                ' Check this again, since we need to make sure we didn't throw an exception on open.
                If (Not (myFSTREAM) Is Nothing) Then

                    ' The stream is closed here whether or not the path was stored, so that the
                    ' file is not held open when Excel opens it later.
                    myFSTREAM.Close()
                End If

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Text matching no Case imports nothing and shows no message. Exceptions that escape the
    ''' import routines are shown as a critical message.
    ''' </summary>
    Sub ImportData(ByVal table As String)
        Try
            Select Case table
                Case "Item"
                    ImportItem()
                Case "Company"
                    ImportCompany()
                Case "Contact"
                    ImportContact()
            End Select
        Catch ex As Exception
            MsgBox("Import data: " & ex.Message, MsgBoxStyle.Critical, "Import Data")
        End Try
    End Sub

    ''' <summary>
    ''' ImportItem reads the first worksheet, which must have ItemNo in A1. Each later row is one
    ''' item, and reading stops at the first row with an empty ItemNo.
    ''' </summary>
    Sub ImportItem()

        Dim pSuccessful As Boolean
        ' Each import starts its own Excel instance and shows it. The instance is closed and quit
        ' on a wrong header, on the first blank key cell, or in an error handler.
        Dim xlApp As New Excel.Application
        Dim xlWorkSheet1 As New Excel.Worksheet
        Dim xlRng As Excel.Range

        Try

            ' Range and Selection act through the application on the active sheet of the workbook
            ' just opened, not through xlWorkSheet1.
            xlApp.Visible = True
            xlWorkSheet1 = xlApp.Workbooks.Open(txtFilePath.Text).Worksheets(1)
            ' The header range is 19 columns wide, but only cell (1,1) is tested. An empty A1 also
            ' fails the test.
            xlApp.Range("A1:S999").Select()
            xlRng = xlApp.Selection
            If xlRng(1, 1).value <> "ItemNo" Then

                pSuccessful = False
                ' Excel is closed and quit before the message so that no hidden instance keeps the
                ' workbook open.
                xlApp.Workbooks.Close()
                xlApp.Quit()
                xlApp = Nothing
                MsgBox("You have selected the wrong excel file to import from.", MsgBoxStyle.Exclamation, "Import Data")
                Exit Sub
            End If

            ' A2:P999 spans 16 columns (A to P) and 998 rows, so ii runs from 1 to 16 for each row
            ' and row i of the range is sheet row i + 1.
            xlApp.Range("A2:P999").Select()
            xlRng = xlApp.Selection
            ' Declare variables
            Dim i As Integer
            Dim ii As Integer
            Dim iii As Integer
            Dim pItemNo As String
            Dim pDescription As String
            Dim pCategory As String
            Dim pCategoryID As Long
            Dim pPurchaseCost As Double
            Dim pSupplierCode As String
            Dim pManufacturerCode As String
            Dim pManagedByCompany As Boolean
            Dim pReserve As Boolean
            Dim pCanAssemble As Boolean
            Dim pSerialised As Boolean
            Dim pSerialisedReturn As Boolean
            Dim pKeepWhenSold As Boolean
            Dim pCanSell As Boolean
            Dim pModel As String
            Dim pSerialNo As String
            Dim pTaxCode As String
            Dim pTaxID As Long
            Dim pManufacturerID As Long
            Dim pSupplierID As Long
            Dim pSalesPrice As Double

            Dim pItemDS As DataSet
            Dim pItemID As Long
            Dim pItemReference As String
            Dim pItemPriceDS As DataSet
            Dim pSalesDescription As String
            Dim pCanDispose As Boolean
            Dim pItemPriceID As Long

            For i = 1 To xlRng.Rows.Count
                For ii = 1 To xlRng.Columns.Count

                    ' A blank ItemNo marks the end of the data. Excel is closed and quit and xlApp
                    ' set to Nothing, and the check after the column loop uses that to leave the
                    ' row loop. Rows below the first blank key cell are never read.
                    If ii = 1 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            xlApp.Workbooks.Close()
                            xlApp.Quit()
                            xlApp = Nothing
                            ' Exit For leaves only the column loop; the row loop is left by the
                            ' xlApp check after it.
                            Exit For
                        End If
                    End If


                    If ii = 1 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pItemNo = ""
                        Else
                            ' Cell values are converted to String on assignment, so a numeric cell
                            ' such as 100 becomes "100".
                            pItemNo = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 2 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pDescription = ""
                        Else
                            pDescription = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 3 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pSalesDescription = ""
                        Else
                            pSalesDescription = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 4 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pModel = ""
                        Else
                            pModel = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 5 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pCategory = ""
                        Else
                            pCategory = xlRng(i, ii).Value
                        End If
                        ' The category is looked up on every row, including with an empty string
                        ' when the cell is blank.
                        pCategoryID = getCategoryID(pCategory)
                    ElseIf ii = 6 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pSerialNo = ""
                        Else
                            pSerialNo = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 7 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pPurchaseCost = 0
                        Else
                            ' A cell that holds text rather than a number fails the conversion to
                            ' Double. That happens outside the per-row Try and ends the import.
                            pPurchaseCost = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 8 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pSalesPrice = 0
                        Else
                            pSalesPrice = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 9 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pTaxCode = 0
                        Else
                            pTaxCode = xlRng(i, ii).Value
                        End If
                        pTaxID = getTaxID(Convert.ToDouble(pTaxCode))
                    ElseIf ii = 10 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pManufacturerCode = ""
                        Else
                            pManufacturerCode = xlRng(i, ii).Value
                        End If
                        ' Manufacturer and supplier codes go through the same lookup, told apart
                        ' by the role text.
                        pManufacturerID = getCompanyID(pManufacturerCode, "Manufacturer")
                    ElseIf ii = 11 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pSupplierCode = ""
                        Else
                            pSupplierCode = xlRng(i, ii).Value
                        End If
                        pSupplierID = getCompanyID(pSupplierCode, "Supplier")
                    ElseIf ii = 12 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pManagedByCompany = False
                        Else
                            ' Only the texts Yes and No change the flag. Other text leaves the
                            ' value from the previous row, because the flags are declared outside
                            ' the row loop; on the first row that value is False.
                            If xlRng(i, ii).Value = "Yes" Then
                                pManagedByCompany = True
                            ElseIf xlRng(i, ii).Value = "No" Then
                                pManagedByCompany = False
                            End If

                        End If
                    ElseIf ii = 13 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pReserve = False
                        Else
                            If xlRng(i, ii).Value = "Yes" Then
                                pReserve = True
                            ElseIf xlRng(i, ii).Value = "No" Then
                                pReserve = False
                            End If

                        End If
                    ElseIf ii = 14 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pKeepWhenSold = False
                        Else
                            If xlRng(i, ii).Value = "Yes" Then
                                pKeepWhenSold = True
                            ElseIf xlRng(i, ii).Value = "No" Then
                                pKeepWhenSold = False
                            End If

                        End If
                    ElseIf ii = 15 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pCanSell = False
                        Else
                            If xlRng(i, ii).Value = "Yes" Then
                                pCanSell = True
                            ElseIf xlRng(i, ii).Value = "No" Then
                                pCanSell = False
                            End If

                        End If
                    ElseIf ii = 16 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pCanAssemble = False
                        Else
                            If xlRng(i, ii).Value = "Yes" Then
                                pCanAssemble = True
                            ElseIf xlRng(i, ii).Value = "No" Then
                                pCanAssemble = False
                            End If

                        End If
                    ElseIf ii = 17 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pSerialised = False
                        Else
                            If xlRng(i, ii).Value = "Yes" Then
                                pSerialised = True
                            ElseIf xlRng(i, ii).Value = "No" Then
                                pSerialised = False
                            End If

                        End If
                    ElseIf ii = 18 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pSerialisedReturn = False
                        Else
                            If xlRng(i, ii).Value = "Yes" Then
                                pSerialisedReturn = True
                            ElseIf xlRng(i, ii).Value = "No" Then
                                pSerialisedReturn = False
                            End If

                        End If
                    ElseIf ii = 19 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pCanDispose = False
                        Else
                            If xlRng(i, ii).Value = "Yes" Then
                                pCanDispose = True
                            ElseIf xlRng(i, ii).Value = "No" Then
                                pCanDispose = False
                            End If

                        End If

                    End If
                    ' The bar steps once per cell with Step 1 and the default Maximum of 100, so
                    ' with 16 columns it is full during the seventh row and then stays at the
                    ' maximum.
                    ProgressBar1.PerformStep()
                Next

                ' xlApp is Nothing here only after the blank-key check above, so this ends the row
                ' loop at the first blank ItemNo.
                If xlApp Is Nothing Then
                    Exit For
                End If

                Try
                    ' Add Item
                    pItemDS = ItemGetDatasetByItemNo(pItemNo, False)
                    If pItemDS.Tables(0).Rows.Count = 0 Then
                        ' The reference is the ItemNo wrapped in asterisks, e.g. ItemNo A100 gives
                        ' *A100*.
                        pItemReference = "*" & pItemNo & "*"
                        pSuccessful = ItemInsert(pItemNo, pItemReference, pDescription, pSalesDescription, pSerialNo, pModel, pCategoryID, 1, pManufacturerID, pManufacturerCode, pSupplierID, pSupplierCode, pManagedByCompany, pReserve, pKeepWhenSold, pCanSell, pCanAssemble, pSerialised, pSerialisedReturn, "", "", 0, 0, 0, "", 0, "", "Standard", pTaxID, pCanDispose)


                        If pSuccessful = True Then
                            ' Add Item Price
                            pItemDS = ItemGetDatasetByItemNo(pItemNo, False)

                            If pItemDS.Tables(0).Rows.Count > 0 Then
                                pItemID = pItemDS.Tables(0).Rows(0).Item("ItemID")
                            Else
                                pItemID = 0
                            End If

                            If pItemID > 0 Then
                                pItemPriceDS = ItemPriceGetDatasetByItemID(pItemID)
                                If pItemPriceDS.Tables(0).Rows.Count > 0 Then
                                    ' Every existing price row for the item is updated with False
                                    ' before the new price is inserted with True. This order keeps
                                    ' the new row out of the rows set to False.
                                    For iii = 0 To pItemPriceDS.Tables(0).Rows.Count - 1
                                        pItemPriceID = pItemPriceDS.Tables(0).Rows(iii).Item("ItemPriceID")
                                        ItemPriceUpdate(pItemPriceID, False)
                                    Next
                                End If
                                ' Today() stores the date without a time part.
                                pSuccessful = ItemPriceInsert(pItemID, Today(), pPurchaseCost, 0, pSalesPrice, 0, 0, 0, 0, 0, True)
                            End If
                        End If
                    Else
                        ' An ItemNo already in the database is skipped and counted as a success.
                        ' The existing item and its prices are not changed.
                        pSuccessful = True

                    End If

                Catch ex As Exception
                    pSuccessful = False
                    xlApp.Workbooks.Close()
                    xlApp.Quit()
                    xlApp = Nothing
                    MsgBox("InsertData: " & ex.Message)
                End Try

            Next

        Catch ex As Exception
            xlApp.Workbooks.Close()
            xlApp.Quit()
            xlApp = Nothing
            MsgBox("ImportData: " & ex.Message)

        Finally
            ' This Finally also runs after the Exit Sub on a wrong header, so the red label shows
            ' failure beside the message box. The label reflects only pSuccessful from the last
            ' row handled; a sheet whose first data row is blank never sets it and reports
            ' failure.
            If pSuccessful = True Then
                lblMsg.Visible = True
                lblMsg.Text = "Import is successful."

            Else
                lblMsg.Visible = True
                lblMsg.Text = "Import cannot be preformed."

            End If
        End Try


    End Sub


    ''' <summary>
    ''' ImportCompany expects CompanyCode in A1, with data from row 2 in columns A to M (13 columns,
    ''' matching ii 1 to 13). The first blank CompanyCode ends the data, as for items.
    ''' </summary>
    Sub ImportCompany()

        Dim pSuccessful As Boolean
        Dim xlApp As New Excel.Application
        Dim xlWorkSheet1 As New Excel.Worksheet
        Dim xlRng As Excel.Range
        Try

            xlApp.Visible = True
            xlWorkSheet1 = xlApp.Workbooks.Open(txtFilePath.Text).Worksheets(1)
            xlApp.Range("A1:M999").Select()
            xlRng = xlApp.Selection
            If xlRng(1, 1).value <> "CompanyCode" Then

                pSuccessful = False
                xlApp.Workbooks.Close()
                xlApp.Quit()
                xlApp = Nothing
                MsgBox("You have selected the wrong excel file to import from.", MsgBoxStyle.Exclamation, "Import Data")
                Exit Sub
            End If

            xlApp.Range("A2:M999").Select()
            xlRng = xlApp.Selection
            ' Declare variables
            Dim i As Integer
            Dim ii As Integer
            Dim pCompanyCode As String
            Dim pCompanyName As String
            Dim pCompanyTypeID As Long
            Dim pCompanyTypeCode As String
            Dim pEmail As String
            Dim pPhoneNo As String
            Dim pWebsite As String

            Dim pAddressTypeID As Long
            Dim pAddressType As String
            Dim pBuildingName As String
            Dim pStreetName As String
            Dim pSuburbID As Long
            Dim pSuburb As String
            Dim pPostcodeID As Long
            Dim pPostcode As String
            Dim pStateID As Long
            Dim pState As String
            Dim pCountryID As Long
            Dim pCountry As String
            Dim pCompanyDS As DataSet
            Dim pCompanyID As Long

            For i = 1 To xlRng.Rows.Count
                For ii = 1 To xlRng.Columns.Count

                    If ii = 1 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            xlApp.Workbooks.Close()
                            xlApp.Quit()
                            xlApp = Nothing
                            Exit For
                        End If
                    End If


                    If ii = 1 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pCompanyCode = ""
                        Else
                            pCompanyCode = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 2 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pCompanyTypeCode = ""
                        Else
                            pCompanyTypeCode = xlRng(i, ii).Value
                        End If
                        pCompanyTypeID = getCompanyTypeID(pCompanyTypeCode)
                    ElseIf ii = 3 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pCompanyName = ""
                        Else
                            pCompanyName = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 4 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pEmail = ""
                        Else
                            pEmail = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 5 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pPhoneNo = ""
                        Else
                            pPhoneNo = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 6 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pWebsite = ""
                        Else
                            pWebsite = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 7 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pAddressType = ""
                            ' A blank lookup column takes ID 1 without a lookup, and a filled one
                            ' is looked up by its text. The same rule applies to suburb, postcode,
                            ' state and country.
                            pAddressTypeID = 1
                        Else
                            pAddressType = xlRng(i, ii).Value
                            pAddressTypeID = getAddressTypeID(pAddressType)
                        End If
                    ElseIf ii = 8 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pBuildingName = ""
                        Else
                            pBuildingName = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 9 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pStreetName = ""
                        Else
                            pStreetName = xlRng(i, ii).Value
                        End If

                    ElseIf ii = 10 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pSuburb = ""
                            pSuburbID = 1
                        Else
                            pSuburb = xlRng(i, ii).Value
                            pSuburbID = getSuburbID(pSuburb)
                        End If
                    ElseIf ii = 11 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pPostcode = ""
                            pPostcodeID = 1
                        Else
                            pPostcode = xlRng(i, ii).Value
                            pPostcodeID = getPostcodeID(pPostcode)
                        End If

                    ElseIf ii = 12 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pState = ""
                            pStateID = 1
                        Else
                            pState = xlRng(i, ii).Value
                            pStateID = getStateID(pState)
                        End If

                    ElseIf ii = 13 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pCountry = ""
                            pCountryID = 1
                        Else
                            pCountry = xlRng(i, ii).Value
                            pCountryID = getCountryID(pCountry)
                        End If

                    End If
                Next

                If xlApp Is Nothing Then
                    Exit For
                End If

                Try
                    ' Add Company.
                    pCompanyDS = CompanyGetDatasetByCode(pCompanyCode)
                    ' A company code that already exists stops the whole import at that row. Rows
                    ' before it stay inserted, Excel is quit, and the Finally reports failure.
                    If pCompanyDS.Tables(0).Rows.Count > 0 Then
                        pSuccessful = False
                        xlApp.Workbooks.Close()
                        xlApp.Quit()
                        xlApp = Nothing
                        MsgBox("Company Code: " & pCompanyCode & " already exits, please use a different CompanyCode.", MsgBoxStyle.Exclamation, "Import Company")
                        Exit Sub

                    End If

                    ' The new company is read back by code for its CompanyID so that the address
                    ' row can be linked to it.
                    pSuccessful = CompanyInsert(pCompanyCode, pEmail, pCompanyName, True, pPhoneNo, pCompanyTypeID, pWebsite)

                    If pSuccessful = True Then
                        pCompanyDS = CompanyGetDatasetByCode(pCompanyCode)
                        If pCompanyDS.Tables(0).Rows.Count > 0 Then
                            pCompanyID = pCompanyDS.Tables(0).Rows(0).Item("CompanyID")
                            ' The AddressInsert result is not kept, so success reflects the
                            ' company insert only.
                            AddressInsert(pBuildingName, pStreetName, pAddressTypeID, pSuburbID, pStateID, pPostcodeID, pCountryID, pCompanyID)
                        End If
                    End If

                Catch ex As Exception
                    pSuccessful = False
                    xlApp.Workbooks.Close()
                    xlApp.Quit()
                    xlApp = Nothing
                    MsgBox("InsertData: " & ex.Message)
                End Try

            Next

        Catch ex As Exception
            xlApp.Workbooks.Close()
            xlApp.Quit()
            xlApp = Nothing
            MsgBox("ImportData: " & ex.Message)

        Finally
            If pSuccessful = True Then
                lblMsg.Visible = True
                lblMsg.Text = "Import is successful."

            Else
                lblMsg.Visible = True
                lblMsg.Text = "Import cannot be preformed."

            End If
        End Try


    End Sub

    ''' <summary>
    ''' ImportContact expects ContactCode in A1, with data from row 2 in columns A to N (14 columns,
    ''' matching ii 1 to 14). The first blank ContactCode ends the data.
    ''' </summary>
    Sub ImportContact()


        Dim pSuccessful As Boolean
        Dim xlApp As New Excel.Application
        Dim xlWorkSheet1 As New Excel.Worksheet
        Dim xlRng As Excel.Range

        Try

            xlApp.Visible = True
            xlWorkSheet1 = xlApp.Workbooks.Open(txtFilePath.Text).Worksheets(1)
            xlApp.Range("A1:N999").Select()
            xlRng = xlApp.Selection
            If xlRng(1, 1).value <> "ContactCode" Then

                pSuccessful = False
                xlApp.Workbooks.Close()
                xlApp.Quit()
                xlApp = Nothing
                MsgBox("You have selected the wrong excel file to import from.", MsgBoxStyle.Exclamation, "Import Data")
                Exit Sub
            End If

            xlApp.Range("A2:N999").Select()
            xlRng = xlApp.Selection
            ' Declare variables
            Dim i As Integer
            Dim ii As Integer
            Dim pContactCode As String
            Dim pLastName As String

            Dim pSalutationID As Long
            Dim pSalutationCode As String
            Dim pFirstName As String
            Dim pDepartmentID As Long
            Dim pDepartmentCode As String
            Dim pPMC As String
            Dim pReference As String
            Dim pNotes As String
            Dim pEmail As String
            Dim pPhoneNo As String
            Dim pFaxNo As String
            Dim pMobileNo As String
            Dim pPosition As String
            Dim pCompanyCode As String
            Dim pCompanyID As Long

            For i = 1 To xlRng.Rows.Count
                For ii = 1 To xlRng.Columns.Count

                    If ii = 1 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            xlApp.Workbooks.Close()
                            xlApp.Quit()
                            xlApp = Nothing
                            Exit For
                        End If
                    End If


                    If ii = 1 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pContactCode = ""
                        Else
                            pContactCode = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 2 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pSalutationCode = ""
                            pSalutationID = 1
                        Else
                            pSalutationCode = xlRng(i, ii).Value
                            pSalutationID = getSalutationID(pSalutationCode)
                        End If

                    ElseIf ii = 3 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pFirstName = ""
                        Else
                            pFirstName = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 4 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pLastName = ""
                        Else
                            pLastName = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 5 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pPhoneNo = ""
                        Else
                            pPhoneNo = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 6 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pFaxNo = ""
                        Else
                            pFaxNo = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 7 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pMobileNo = ""
                        Else
                            pMobileNo = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 8 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pEmail = ""
                        Else
                            pEmail = xlRng(i, ii).Value
                        End If

                    ElseIf ii = 9 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pPosition = ""
                        Else
                            pPosition = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 10 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pPMC = ""
                        Else
                            pPMC = xlRng(i, ii).Value
                        End If
                    ElseIf ii = 11 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pReference = ""
                        Else
                            pReference = xlRng(i, ii).Value
                        End If

                    ElseIf ii = 12 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pNotes = ""
                        Else
                            pNotes = xlRng(i, ii).Value
                        End If

                    ElseIf ii = 13 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pDepartmentCode = ""
                            pDepartmentID = 1
                        Else
                            pDepartmentCode = xlRng(i, ii).Value
                            pDepartmentID = getDepartmentID(pDepartmentCode)
                        End If
                    ElseIf ii = 14 Then
                        If xlRng(i, ii).Value Is Nothing Then
                            pCompanyCode = ""
                            ' A blank company code links the contact to CompanyID 1 without a
                            ' lookup.
                            pCompanyID = 1
                        Else
                            pCompanyCode = xlRng(i, ii).Value
                            pCompanyID = getCompanyIDByCode(pCompanyCode)
                        End If
                    End If
                Next

                If xlApp Is Nothing Then
                    Exit For
                End If

                ' Each row goes straight to ContactInsert, with no lookup by ContactCode first as
                ' is done for companies.
                Try

                    ' Add Contact
                    pSuccessful = ContactInsert(pContactCode, pFirstName, pLastName, pPhoneNo, pFaxNo, pMobileNo, pEmail, pPosition, pPMC, pReference, pNotes, True, pSalutationID, pCompanyID, pDepartmentID, Nothing)

                Catch ex As Exception
                    pSuccessful = False
                    xlApp.Workbooks.Close()
                    xlApp.Quit()
                    xlApp = Nothing
                    MsgBox("InsertData: " & ex.Message)

                End Try

            Next

        Catch ex As Exception
            xlApp.Workbooks.Close()
            xlApp.Quit()
            xlApp = Nothing
            MsgBox("ImportData: " & ex.Message)

        Finally
            If pSuccessful = True Then
                lblMsg.Visible = True
                lblMsg.Text = "Import is successful."

            Else
                lblMsg.Visible = True
                lblMsg.Text = "Import cannot be preformed."

            End If
        End Try


    End Sub

End Class
