Imports System.IO
Imports System.Data.OleDb
Imports CyrofenInventoryBusinessFramework

Public Class frmImport
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Dim dsExcelData As New DataSet
        Dim strExcelFile As Stream = Nothing
        Dim fdOpenExcelFile As New OpenFileDialog()


        fdOpenExcelFile.InitialDirectory = "c:\"
        fdOpenExcelFile.Filter = "xls files (*.xls)|*.xls|xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*"
        fdOpenExcelFile.FilterIndex = 1
        fdOpenExcelFile.RestoreDirectory = True
        If fdOpenExcelFile.ShowDialog() = Windows.Forms.DialogResult.OK Then

            txtExcelPath.Text = fdOpenExcelFile.FileName
            ' The grid only previews the rows; the import reads the file again.
            dsExcelData = ReadExcelIntoDataset(Me.txtExcelPath.Text)
            dg.DataSource = dsExcelData
            dg.DataBind()

        End If
    End Sub
    Function ReadExcelIntoDataset(ByVal file As String) As DataSet
        ' Read the contents of an Excel file into a dataset
        ' Returns a dataset with one table if successful or 
        ' Nothing if reading fails.
        ' Requires that file not be open

        Dim ds As DataSet = New DataSet


        Dim SQLCommand As Char()
        Dim cnExcel As OleDbConnection
        Dim da As OleDbDataAdapter

        If Not System.IO.File.Exists(file) Then
            MessageBox.Show("The file provided doesn't exist. Please check the name and try again")
        Else

            Try
                ' Open the excel file as a database
                ' You can optionally set a field name indicator "HDR=..." property
                SQLCommand = "SELECT * FROM [sheet1$]".ToCharArray()
                ' Only the worksheet named sheet1 is read, and its first row supplies the column
                ' names, such as "Item No" and "Per Price", that the import looks up.
                cnExcel = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; " & _
                       "data source='" & file & " '; Extended Properties='Excel 8.0';")
                da = New OleDbDataAdapter(SQLCommand, cnExcel)
                ' Fill the dataset with the sheet1 worksheet 
                Try
                    da.Fill(ds)
                Catch e As Exception
                    MessageBox.Show(e.Message)
                    ds = Nothing
                Finally
                    ' Closed in Finally so the workbook is released even when Fill fails.
                    cnExcel.Close()
                End Try


            Catch ex As Exception
                MessageBox.Show(ex.Message)
                ' Return value
                ds = Nothing
            End Try
        End If

        Return ds
    End Function

    'Cleaning data entering our system
    Private Function CleanDataString(ByVal strData As String) As String
        Dim strN As String = strData

        strN = Trim(strN)
        ' CRLF is replaced before lone CR and LF, so a Windows line break becomes one space, not
        ' two.
        strN = Replace(strN, Chr(13) & Chr(10), " ")
        strN = Replace(strN, Chr(13), " ")
        strN = Replace(strN, Chr(10), " ")
        strN = Replace(strN, Chr(9), " ")
        strN = clsGeneralMethods.CleanInput(strN)
        ' Trimmed again because the replacements above can leave spaces at the ends.
        strN = Trim(strN)
        Return strN
    End Function

    Private Sub ToolStripLabel1_Click(sender As Object, e As EventArgs) Handles ToolStripLabel1.Click
        'OK...Check Cell and Row import, if passes, begin importing items.
        Dim dsImportData As New DataSet

        Dim cnt As Integer
        Dim intQTY As Integer
        Dim intMINQTY As Integer
        Dim intMAXQTY As Integer
        Dim intREORDERQTY As Integer
        Dim dblPERPRICE As Double
        Dim dblSALEPRICE As Double

        Dim strItemNo As String = ""
        Dim strDescription As String = ""
        Dim strCategory As String = ""
        Dim strSupplierPartNo As String = ""
        Dim strNote As String = ""
        Dim strSupplier As String = ""

        Dim lngITEMNUM As Long
        Dim lngCATEGORY As Long
        Dim lngCompanyType As Long
        Dim lngMANUFACTURER As Long
        Dim lngSUPPLIER As Long

        Dim lngNewInventoryID As Long
        Dim lngWarehouse As Long
        Dim lngLocation As Long
        Dim lngLot As Long
        Dim lngPallet As Long

        Dim lngTax As Long


        Try


            'First - Need to make sure their are some default or proper items created.  The "Unassigned" supplier/manufacturer, the "Misc" category
            lngTax = clsDbiTax.GetID(10)
            ' Each default is looked up and inserted only when GetID returns 0. They are created
            ' once per click, before the file is read, so even a failed or empty file still leaves
            ' them in the database.
            If lngTax = 0 Then
                lngTax = clsDbiTax.Insert(10)
            End If

            lngWarehouse = clsDbiSite.GetID("Warehouse")

            If lngWarehouse = 0 Then

                lngWarehouse = clsDbiSite.Insert("Warehouse")

            End If
            lngLocation = clsDbiLocation.GetID(lngWarehouse, "Rack")

            If lngLocation = 0 Then
                lngLocation = clsDbiLocation.Insert("Rack", lngWarehouse, True)
            End If

            lngLot = clsDbiLot.GetID("")

            If lngLot = 0 Then
                lngLot = clsDbiLot.Insert("")
            End If

            lngPallet = clsDbiPallet.GetID("")

            If lngPallet = 0 Then
                lngPallet = clsDbiPallet.Insert("")
            End If

            If Not String.IsNullOrEmpty(Me.txtExcelPath.Text) Then


                ' The import reads the file named in the text box again rather than the grid, so
                ' the path may be typed in without using Browse. On failure ReadExcelIntoDataset
                ' shows its own message and returns Nothing; Tables(0) then throws and the outer
                ' Catch ends the import with no further message.
                dsImportData = ReadExcelIntoDataset(Me.txtExcelPath.Text)
                For cnt = 0 To dsImportData.Tables(0).Rows.Count - 1


                    Try

                        'Make sure we have an item number, stop importing if not
                        If dsImportData.Tables(0).Rows(cnt).Item("Item No") Is DBNull.Value Then
                            MessageBox.Show("Item No is empty...")
                            ' An empty Item No stops the whole import, not just this row, so rows
                            ' after it in the sheet are never read.
                            Exit For
                        Else
                            strItemNo = CleanDataString(dsImportData.Tables(0).Rows(cnt).Item("Item No"))
                        End If


                        ' Description has no DBNull check, so an empty Description cell throws on
                        ' conversion and the row is skipped by the Catch below.
                        strDescription = CleanDataString(dsImportData.Tables(0).Rows(cnt).Item("Description"))

                        If dsImportData.Tables(0).Rows(cnt).Item("Supplier Part No") Is DBNull.Value Then
                            strSupplierPartNo = ""
                        Else
                            strSupplierPartNo = CleanDataString(dsImportData.Tables(0).Rows(cnt).Item("Supplier Part No"))
                        End If

                        If dsImportData.Tables(0).Rows(cnt).Item("Note") Is DBNull.Value Then
                            strNote = ""
                        Else
                            strNote = CleanDataString(dsImportData.Tables(0).Rows(cnt).Item("Note"))
                        End If

                        If dsImportData.Tables(0).Rows(cnt).Item("Supplier") Is DBNull.Value Then
                            strSupplier = ""
                        Else
                            strSupplier = CleanDataString(dsImportData.Tables(0).Rows(cnt).Item("Supplier"))
                        End If

                        If dsImportData.Tables(0).Rows(cnt).Item("Category") Is DBNull.Value Then
                            strCategory = "Misc"
                        Else
                            strCategory = CleanDataString(dsImportData.Tables(0).Rows(cnt).Item("Category"))
                        End If


                        If dsImportData.Tables(0).Rows(cnt).Item("Per Price") Is DBNull.Value Then
                            dblPERPRICE = 0
                        Else
                            ' A cell value that cannot convert to a number throws here, and the
                            ' Catch below skips only this row.
                            dblPERPRICE = dsImportData.Tables(0).Rows(cnt).Item("Per Price")
                        End If


                        If dsImportData.Tables(0).Rows(cnt).Item("Sale Price") Is DBNull.Value Then
                            dblSALEPRICE = 0
                        Else
                            dblSALEPRICE = dsImportData.Tables(0).Rows(cnt).Item("Sale Price")
                        End If
                        If dsImportData.Tables(0).Rows(cnt).Item("Order Qty") Is DBNull.Value Then
                            intREORDERQTY = 0
                        Else
                            intREORDERQTY = dsImportData.Tables(0).Rows(cnt).Item("Order Qty")
                        End If

                        If dsImportData.Tables(0).Rows(cnt).Item("Min Qty") Is DBNull.Value Then
                            intMINQTY = 0
                        Else
                            intMINQTY = dsImportData.Tables(0).Rows(cnt).Item("Min Qty")
                        End If

                        If dsImportData.Tables(0).Rows(cnt).Item("Max Qty") Is DBNull.Value Then
                            intMAXQTY = 0
                        Else
                            intMAXQTY = dsImportData.Tables(0).Rows(cnt).Item("Max Qty")
                        End If

                        If dsImportData.Tables(0).Rows(cnt).Item("In Stock") Is DBNull.Value Then
                            ' An empty In Stock defaults to 1, while the other numeric cells
                            ' default to 0.
                            intQTY = 1
                        Else
                            intQTY = dsImportData.Tables(0).Rows(cnt).Item("In Stock")
                        End If


                        ' default supplier and manufacturer
                        lngCompanyType = clsDbxCompanyTypes.GetID("Manufacturer")
                        lngSUPPLIER = clsDbxCompanies.GetID("Unassigned", lngCompanyType)
                        If lngSUPPLIER = 0 Then
                            lngSUPPLIER = clsDbxCompanies.Insert("Unassigned", "Unassigned", "", DateAndTime.Now, True, "Imported " & DateAndTime.Now, lngCompanyType, "", 0)
                        End If

                        lngCompanyType = clsDbxCompanyTypes.GetID("Supplier")
                        ' An empty Supplier cell looks up, or creates, a company with an empty
                        ' name.
                        lngMANUFACTURER = clsDbxCompanies.GetID(strSupplier, lngCompanyType)
                        If lngMANUFACTURER = 0 Then
                            lngMANUFACTURER = clsDbxCompanies.Insert(strSupplier, strSupplier, "", DateAndTime.Now, True, "Imported " & DateAndTime.Now, lngCompanyType, "", 0)
                        End If

                        lngCATEGORY = clsDbiCategory.GetID(strCategory)
                        If lngCATEGORY = 0 Then
                            lngCATEGORY = clsDbiCategory.Insert(strCategory)
                        End If


                        lngITEMNUM = clsDbiItem.GetID(strItemNo)

                        ' Only new item numbers get prices and stock. An item already in the
                        ' database keeps its data, and a repeated Item No later in the same sheet
                        ' is skipped the same way.
                        If lngITEMNUM = 0 Then
                            lngITEMNUM = clsDbiItem.Insert(strItemNo, "", strDescription, 1, _
                                                                False, False, False, False, _
                                                                False, False, 1, "", _
                                                                0, 0, 0, 0, 0, "Imported", strSupplierPartNo, lngSUPPLIER, _
                                                                lngMANUFACTURER, False, False, "Standard", 1, lngCATEGORY, "Unassigned", _
                                                                strSupplier, "1000", strItemNo)
                            ' The item must exist first, because the price and inventory rows take
                            ' its ID. The tracking record in turn takes the ID returned by
                            ' clsDbiInventory.Insert.
                            clsDbiItemPrice.Insert(lngITEMNUM, Now, dblPERPRICE, dblPERPRICE, dblSALEPRICE, dblSALEPRICE, dblSALEPRICE, dblSALEPRICE, dblSALEPRICE, dblSALEPRICE, True)
                            lngNewInventoryID = clsDbiInventory.Insert(1, 10, 5, 1, lngITEMNUM, False, 1, lngLocation, True)
                            clsDbiInventoryItemTracking.Insert(lngNewInventoryID, "", lngPallet, lngLot, 1, "", 0)

                        Else
                            'If a item has already been imported previously then just move to the next
                            'item. 

                        End If

                    Catch exRow As Exception

                    End Try

                Next

            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
