Imports CyrofenInventoryBusinessFramework.clsDatabaseFunctions
Imports CyrofenInventoryBusinessFramework.clsMYOBInterface
Imports CyrofenInventoryBusinessFramework
Imports CyrofenInventoryBusinessFramework.SQLHelper

Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid

Public Class frmImportDataValidation

    Private frmParent As Form = Nothing

    Private dsDataset As DataSet = New DataSet()

    Private Enum DataType
        [Export] = 0
        [Import] = 1
    End Enum

    Private Enum File_Type
        [csv] = 0
        [txt] = 1
        [xls] = 2
        [xlsx] = 3
    End Enum

    Public Sub New(ByRef frm As Form)
        InitializeComponent()
        frmParent = frm
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Function ValidateFile(ByVal strTableName As String, ByVal ds As DataSet) As Boolean

        Select Case cmbTable.Value
            Case "Item"

                ' Columns 0 to 14 must carry these exact names in this order. Columns after index
                ' 14 are not checked.
                If ds.Tables(0).Columns(0).ColumnName <> "Item No" Then
                    Return False
                End If

                If ds.Tables(0).Columns(1).ColumnName <> "Alt No" Then
                    Return False
                End If

                If ds.Tables(0).Columns(2).ColumnName <> "Description" Then
                    Return False
                End If

                If ds.Tables(0).Columns(3).ColumnName <> "Category" Then
                    Return False
                End If

                If ds.Tables(0).Columns(4).ColumnName <> "Category No" Then
                    Return False
                End If

                If ds.Tables(0).Columns(5).ColumnName <> "Notes" Then
                    Return False
                End If

                If ds.Tables(0).Columns(6).ColumnName <> "Manufacturer" Then
                    Return False
                End If

                If ds.Tables(0).Columns(7).ColumnName <> "Supplier" Then
                    Return False
                End If

                If ds.Tables(0).Columns(8).ColumnName <> "Supplier Part No" Then
                    Return False
                End If

                If ds.Tables(0).Columns(9).ColumnName <> "Checkout Length" Then
                    Return False
                End If

                If ds.Tables(0).Columns(10).ColumnName <> "Track By Serial No" Then
                    Return False
                End If

                If ds.Tables(0).Columns(11).ColumnName <> "Track By Pallet" Then
                    Return False
                End If

                If ds.Tables(0).Columns(12).ColumnName <> "Track By Lot" Then
                    Return False
                End If

                If ds.Tables(0).Columns(13).ColumnName <> "Track By Date Code" Then
                    Return False
                End If

                If ds.Tables(0).Columns(14).ColumnName <> "Tax" Then
                    Return False
                End If

                Return True


            ' Company and Contact return the default False. The caller therefore marks those files
            ' as incorrect.
            Case "Company"
            Case "Contact"
        End Select

    End Function

    Private Sub PopulateAssetDG(ByVal blnIsImport As Boolean, ByVal tpyFileType As File_Type)
        Dim _GeneralMethods As clsGeneralMethods = New clsGeneralMethods


        Try

            If blnIsImport = True Then


                Select Case tpyFileType
                    Case File_Type.csv
                    Case File_Type.txt
                        '
                        'Import data from text file
                        '
                        dsDataset = _GeneralMethods.ConvertcsvToDataset(txtLocation.Text, cmbTable.Value, Chr(9))

                        ' A failed check clears the dataset. The Nothing test below then reports
                        ' the file as incorrect.
                        If ValidateFile(cmbTable.Value, dsDataset) Then
                        Else
                            dsDataset = Nothing
                        End If

                    Case File_Type.xls
                    Case File_Type.xlsx

                End Select


            Else
                'Export current data

                Dim strSQL As String = "SELECT eaAsset.AssetNo AS [Asset No], eaAssetType.AssetTypeName AS [Asset Type], " _
                & "eaLocation.LocationName AS Location, eaCondition.ConditionDescription AS Condition, xDepartment.DepartmentName AS Department " _
                & "FROM eaAsset INNER JOIN eaLocation ON eaAsset.LocationID = eaLocation.LocationID INNER JOIN " _
                & "xDepartment ON eaAsset.DepartmentID = xDepartment.DepartmentID INNER JOIN eaCondition ON " _
                & "eaAsset.ConditionID = eaCondition.ConditionID INNER JOIN eaAssetType ON eaAsset.AssetTypeID = eaAssetType.AssetTypeID"
                dsDataset = clsGeneralMethods.returnSQLDataset(strSQL, "Asset")

            End If

            If Not dsDataset Is Nothing Then

                dg.DataSource = dsDataset
                dg.DataBind()
                gridNav.MyGrid = dg

                lblSummary.Text = "File format is correct... ready to import."
                lblSummary.ForeColor = Color.Black

            Else
                lblSummary.Text = "File format is incorrect... please check data in import file."
                lblSummary.ForeColor = Color.Red
            End If


        Catch ex As Exception
        End Try

    End Sub

    Private Sub frmDefaultView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        PopulateTableCombo()


    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        Try



            Select Case e.Item.Key

                Case "Validate"

                    'Check to see if a file has been selected
                    If String.IsNullOrEmpty(txtLocation.Text) Then

                        MessageBox.Show("Select a file to import.", "Select File", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Sub

                    End If

                    'Get file extension
                    Dim strArray() As String = Split(txtLocation.Text, ".")

                    Dim strExt As String = strArray(strArray.Length - 1)

                    Select Case strExt
                        Case "csv"
                            PopulateAssetDG(True, File_Type.csv)
                        Case "txt"
                            PopulateAssetDG(True, File_Type.txt)
                        Case "xls"
                            PopulateAssetDG(True, File_Type.xls)
                        Case "xlsx"
                            PopulateAssetDG(True, File_Type.xlsx)
                    End Select
                Case "Import"

                    'Check to see if File has been validated
                    If String.IsNullOrEmpty(lblSummary.Text) Then

                        MessageBox.Show("Please validate you import file first...", "Validate Import File", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub

                    End If

                    'Check to see if File has incorrect format
                    If lblSummary.Text = "File format is incorrect... please check data in import file." Then
                        MessageBox.Show("Please correct your import file...", "Validate Import File", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Exit Sub

                    End If

                    If lblSummary.Text = "File format is correct... ready to import." Then
                        lblSummary.Text = "Please wait importing..."
                        ' DoEvents lets the "Please wait" text paint before the import blocks the
                        ' UI thread. Sleep then holds that thread for one second.
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(1000)
                        Cursor.Current = Cursors.WaitCursor

                        ' The label is overwritten with the import result, so it no longer matches
                        ' the ready text. A second Import needs another Validate first.
                        lblSummary.Text = ImportItems(dsDataset)

                        Cursor.Current = Cursors.Default


                    End If

                Case "MYOB"

                    ' Rebinds the grid only. dsDataset and lblSummary keep their earlier state, so
                    ' Import still acts on the last validated file, not on these customers.
                    Dim myob As clsMYOBInterface = New clsMYOBInterface(True, gConnectionString)

                    Dim ds As DataSet = myob.ImportCustomerFromMYOB

                    dg.DataSource = ds
                    dg.DataBind()
                    gridNav.MyGrid = dg

            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click


        SaveFileDialog1.DefaultExt = "c:\"
        SaveFileDialog1.Filter = "tab delimiter files (*.txt)|*.txt"
        SaveFileDialog1.FilterIndex = 0
        SaveFileDialog1.RestoreDirectory = True
        SaveFileDialog1.AddExtension = True
        ' A save dialog is used only to pick a path. With OverwritePrompt off, choosing an
        ' existing file raises no warning.
        SaveFileDialog1.OverwritePrompt = False

        SaveFileDialog1.ShowDialog()

        ' The chosen path is copied without checking the dialog result.
        txtLocation.Text = SaveFileDialog1.FileName


    End Sub

    Private Sub PopulateTableCombo()

        cmbTable.DataSource = getTableDataTable()
        ' Defaults the selection to Item, the only table ValidateFile can accept.
        cmbTable.Value = "Item"
    End Sub

    Private Function getTableDataTable() As DataTable

        Dim tblTable As New DataTable("Table")
        Dim myDataColumn As DataColumn
        Dim myDataRow As DataRow

        'Table Column definition
        myDataColumn = New DataColumn()
        myDataColumn.DataType = Type.GetType("System.String")
        myDataColumn.ColumnName = "Table"
        myDataColumn.AutoIncrement = False
        myDataColumn.ReadOnly = False
        myDataColumn.Unique = False
        tblTable.Columns.Add(myDataColumn)

        'Table data
        myDataRow = tblTable.NewRow
        ' These strings are the values ValidateFile switches on, so a rename must be made in both
        ' places.
        myDataRow("Table") = "Item"
        tblTable.Rows.Add(myDataRow)

        myDataRow = tblTable.NewRow
        myDataRow("Table") = "Company"
        tblTable.Rows.Add(myDataRow)

        myDataRow = tblTable.NewRow
        myDataRow("Table") = "Contact"
        tblTable.Rows.Add(myDataRow)


        Return tblTable

    End Function

    Private Function ImportItems(ByVal ds As DataSet) As String

        Dim lngCategoryID As Long
        Dim lngItemID As Long
        Dim lngTaxID As Long
        Dim strItemNo As String, strAltNo As String, strDescription As String, _
        strCategory As String, strCategoryNo As String, strNotes As String, strManufacturer As String, _
        strSupplier As String, strSupplierPartNo As String, dblTax As Double

        Dim intCheckOutLength As Integer
        Dim lngManufacturerID As Long
        Dim lngSupplierID As Long


        Dim blnTrackSerialNo As Boolean
        Dim blnTrackPallet As Boolean
        Dim blnTrackLot As Boolean
        Dim blnTrackDateCode As Boolean

        Dim strMessage As String = "File was successfully imported..."
        Dim blnSuccess As Boolean = True

        Try

            ' blnSuccess is reset for every row, but strMessage is not, so one bad row makes the
            ' final message "File import with errors..." even when later rows import.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                'Get item data from file
                blnSuccess = True
                ' A missing or empty Item No rejects the row. It is the key CheckItemExist matches
                ' on.
                If ds.Tables(0).Rows(i).Item("Item No") Is System.DBNull.Value Or String.IsNullOrEmpty(ds.Tables(0).Rows(i).Item("Item No")) Then
                    strMessage = "File import with errors..."
                    blnSuccess = False
                Else
                    strItemNo = Trim(ds.Tables(0).Rows(i).Item("Item No"))
                End If

                If ds.Tables(0).Rows(i).Item("Alt No") Is System.DBNull.Value Then
                    strAltNo = ""
                Else
                    strAltNo = Trim(ds.Tables(0).Rows(i).Item("Alt No"))
                End If

                If ds.Tables(0).Rows(i).Item("Description") Is System.DBNull.Value Then
                    strDescription = ""
                Else
                    strDescription = Trim(ds.Tables(0).Rows(i).Item("Description"))
                End If

                ' Only a DBNull Category rejects the row. Any other value is trimmed and looked
                ' up, or created.
                If ds.Tables(0).Rows(i).Item("Category") Is System.DBNull.Value Then
                    strMessage = "File import with errors..."
                    blnSuccess = False
                Else
                    strCategory = Trim(ds.Tables(0).Rows(i).Item("Category"))
                End If

                If ds.Tables(0).Rows(i).Item("Category No") Is System.DBNull.Value Then
                    strCategoryNo = ""
                Else
                    strCategoryNo = Trim(ds.Tables(0).Rows(i).Item("Category No"))
                End If

                If ds.Tables(0).Rows(i).Item("Notes") Is System.DBNull.Value Then
                    strNotes = ""
                Else
                    strNotes = Trim(ds.Tables(0).Rows(i).Item("Notes"))
                End If

                If ds.Tables(0).Rows(i).Item("Manufacturer") Is System.DBNull.Value Then
                    strManufacturer = ""
                Else
                    strManufacturer = Trim(ds.Tables(0).Rows(i).Item("Manufacturer"))
                End If

                If ds.Tables(0).Rows(i).Item("Supplier") Is System.DBNull.Value Then
                    strSupplier = ""
                Else
                    strSupplier = Trim(ds.Tables(0).Rows(i).Item("Supplier"))
                End If

                If ds.Tables(0).Rows(i).Item("Supplier Part No") Is System.DBNull.Value Then
                    strSupplierPartNo = ""
                Else
                    strSupplierPartNo = Trim(ds.Tables(0).Rows(i).Item("Supplier Part No"))
                End If

                ' A missing or unconvertible checkout length falls back to 1. For example, "abc"
                ' gives 1 and "3" gives 3.
                If ds.Tables(0).Rows(i).Item("Checkout Length") Is System.DBNull.Value Then
                    intCheckOutLength = 1
                Else
                    Try
                        intCheckOutLength = ds.Tables(0).Rows(i).Item("Checkout Length")
                    Catch ex As Exception
                        intCheckOutLength = 1
                    End Try
                End If

                If ds.Tables(0).Rows(i).Item("Track By Serial No") Is System.DBNull.Value Then
                    blnTrackSerialNo = False
                Else
                    ' A tracking flag that cannot convert to Boolean becomes False. The row is not
                    ' rejected.
                    Try
                        blnTrackSerialNo = ds.Tables(0).Rows(i).Item("Track By Serial No")
                    Catch ex As Exception
                        blnTrackSerialNo = False
                    End Try

                End If

                If ds.Tables(0).Rows(i).Item("Track By Pallet") Is System.DBNull.Value Then
                    blnTrackPallet = False
                Else
                    Try
                        blnTrackPallet = ds.Tables(0).Rows(i).Item("Track By Pallet")
                    Catch ex As Exception
                        blnTrackPallet = False
                    End Try
                End If

                If ds.Tables(0).Rows(i).Item("Track By Lot") Is System.DBNull.Value Then
                    blnTrackLot = False
                Else
                    Try
                        blnTrackLot = ds.Tables(0).Rows(i).Item("Track By Lot")
                    Catch ex As Exception
                        blnTrackLot = False
                    End Try
                End If

                If ds.Tables(0).Rows(i).Item("Track By Date Code") Is System.DBNull.Value Then
                    blnTrackDateCode = False
                Else
                    Try
                        blnTrackDateCode = ds.Tables(0).Rows(i).Item("Track By Date Code")
                    Catch ex As Exception
                        blnTrackDateCode = False
                    End Try
                End If

                If ds.Tables(0).Rows(i).Item("Tax") Is System.DBNull.Value Then
                    strMessage = "File import with errors..."
                    blnSuccess = False
                Else
                    Try
                        ' The trimmed text converts to Double by VB rules, so " 10 " gives 10.0.
                        ' Unconvertible text rejects the row instead of defaulting.
                        dblTax = Trim(ds.Tables(0).Rows(i).Item("Tax"))
                    Catch ex As Exception
                        strMessage = "File import with errors..."
                        blnSuccess = False

                    End Try
                End If

                ' A row is written only when Item No, Category and Tax all passed; any other row
                ' is skipped without a per-row report.
                If blnSuccess Then

                    'Check if category exist, if not create new category
                    lngCategoryID = CategoryGetID(strCategory)
                    ' An ID of 0 means not found. The category is inserted and then re-read to
                    ' obtain its new ID.
                    If lngCategoryID = 0 Then
                        iCategoryInsert(strCategory)
                        lngCategoryID = CategoryGetID(strCategory)
                    End If

                    'Check if Tax % exist, if not create new tax
                    lngTaxID = iTaxGetID(dblTax)
                    If lngTaxID = 0 Then
                        iTaxInsert(dblTax)
                        lngTaxID = iTaxGetID(dblTax)
                    End If

                    'Check if Manufacturer exist
                    lngManufacturerID = CompanyGetIDByName(strManufacturer, "Manufacturer")
                    If lngManufacturerID = 0 Then
                        'Create new Manufacturer
                        CompanyInsert(Mid(strManufacturer, 1, 3),
                                      strManufacturer, "", True, strManufacturer & " - imported on " & Date.Now(), CompanyTypeGetIDByName("Manufacturer"),
                                      "")
                        lngManufacturerID = CompanyGetIDByName(strManufacturer, "Manufacturer")
                    End If

                    'Check if Supplier exist
                    lngSupplierID = CompanyGetIDByName(strSupplier, "Supplier")
                    If lngSupplierID = 0 Then
                        'Create new Supplier
                        CompanyInsert(Mid(strSupplier, 1, 3),
                                     strSupplier, "", True, strSupplier & " - imported on " & Date.Now(), CompanyTypeGetIDByName("Supplier"),
                                     "")
                        lngSupplierID = CompanyGetIDByName(strSupplier, "Supplier")
                    End If

                    lngItemID = CheckItemExist(strItemNo)
                    If lngItemID > 0 Then


                        ' Existing items get the file's notes plus an "Item updated" timestamp
                        ' line. The remaining fixed arguments are written on every update as well.
                        ItemUpdate(lngItemID, strItemNo, strItemNo, strAltNo, strSupplierPartNo, strDescription, _
                          strCategoryNo, lngCategoryID, intCheckOutLength, lngManufacturerID, strManufacturer, lngSupplierID, strSupplier, blnTrackSerialNo, _
                           blnTrackPallet, blnTrackLot, blnTrackDateCode, False, False, False, "", _
                           "", 0, 0, 0, "", 0, _
                           strNotes & vbCrLf & "Item updated - " & Date.Now(), "Standard", lngTaxID, False)

                    Else

                        'Item does not exist thus insert
                        ItemInsert(strItemNo, strItemNo, strAltNo, strSupplierPartNo, strDescription, strCategoryNo, lngCategoryID, intCheckOutLength, _
                                 lngManufacturerID, strManufacturer, lngSupplierID, strSupplier, blnTrackSerialNo, blnTrackPallet, _
                                  blnTrackLot, blnTrackDateCode, False, False, False, "", _
                                  "", 0, 0, 0, "", 0, strNotes & vbCrLf & "Item imported - " & Date.Now(), _
                                  "Standard", lngTaxID, False)

                    End If

                End If



            Next



        Catch ex As Exception
            strMessage = ex.Message
        End Try

        Return strMessage

    End Function

    Private Function CheckItemExist(ByVal strItemNo As String) As Long

        Try
            ' LIKE treats % and _ in the item number as wildcards, so such a number can match a
            ' different item. Only the first matching row's ID is used.
            Dim strSQL As String = "SELECT ItemID FROM iItem WHERE (ItemNo LIKE @ItemNo)"

            Dim ds As DataSet = SQLHelper.ExecuteDataSet(gConnectionString, CommandType.Text, strSQL, New SqlParameter() {New SqlParameter("@ItemNo", strItemNo)})

            If ds.Tables(0).Rows.Count > 0 Then
                ' Returns 0 when no row matches or the query throws. The caller then inserts a new
                ' item.
                CheckItemExist = ds.Tables(0).Rows(0).Item(0)
            End If

        Catch ex As Exception

        End Try

        Return CheckItemExist
    End Function

End Class
