Public Class frmMYOBFile

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Writes a header line, then one quoted line per row of the item dataset, to the path in
    ''' txtFilePath. Any failure is shown in a message box and on lblMsg.
    ''' </summary>
    Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
        Dim bCompleted As Boolean
        Dim sWriter As System.IO.StreamWriter
        Dim dsData As DataSet
        Dim ItemBuilder As System.Text.StringBuilder
        Try
            ' This creates the file, or overwrites an existing one. An empty or invalid path
            ' throws here and is reported through the Catch.
            sWriter = New System.IO.StreamWriter(txtFilePath.Text)

            ItemBuilder = New System.Text.StringBuilder

            ' The header must list the same 67 columns, in the same order, as the values written
            ' for each row below. Adding or moving a column here means changing the row line to
            ' match.
            ItemBuilder.Append("Item Number,Item Name,Buy,Sell,Inventory,Asset Acct,Income Acct,Expense/COS Acct,Item Picture,")
            ItemBuilder.Append("Description,Use Desc. On Sale,Custom List 1,Custom List 2,Custom List 3,")
            ItemBuilder.Append("Custom Field 1,Custom Field 2,Custom Field 3,Primary Supplier,Supplier Item Number,")
            ItemBuilder.Append("Tax Code When Bought,Buy Unit Measure,# Items/Buy Unit,Reorder Quantity,Minimum Level,")
            ItemBuilder.Append("Selling Price,Sell Unit Measure,Tax Code When Sold,Sell Price Inclusive,Sales Tax Calc. Method,# Items/Sell Unit,")
            ItemBuilder.Append("Quantity Break 1,Quantity Break 2,Quantity Break 3,Quantity Break 4,Quantity Break 5,")
            ' The doubled quotes put real quote marks around these names. Without them, the comma
            ' inside each name would split it into two columns. The 30 price columns run by break
            ' first and level second: A to F for break 1, then A to F for break 2, and so on.
            ItemBuilder.Append("""Price Level A, Qty Break 1"",")
            ItemBuilder.Append("""Price Level B, Qty Break 1"",")
            ItemBuilder.Append("""Price Level C, Qty Break 1"",")
            ItemBuilder.Append("""Price Level D, Qty Break 1"",")
            ItemBuilder.Append("""Price Level E, Qty Break 1"",")
            ItemBuilder.Append("""Price Level F, Qty Break 1"",")
            ItemBuilder.Append("""Price Level A, Qty Break 2"",")
            ItemBuilder.Append("""Price Level B, Qty Break 2"",")
            ItemBuilder.Append("""Price Level C, Qty Break 2"",")
            ItemBuilder.Append("""Price Level D, Qty Break 2"",")
            ItemBuilder.Append("""Price Level E, Qty Break 2"",")
            ItemBuilder.Append("""Price Level F, Qty Break 2"",")
            ItemBuilder.Append("""Price Level A, Qty Break 3"",")
            ItemBuilder.Append("""Price Level B, Qty Break 3"",")
            ItemBuilder.Append("""Price Level C, Qty Break 3"",")
            ItemBuilder.Append("""Price Level D, Qty Break 3"",")
            ItemBuilder.Append("""Price Level E, Qty Break 3"",")
            ItemBuilder.Append("""Price Level F, Qty Break 3"",")
            ItemBuilder.Append("""Price Level A, Qty Break 4"",")
            ItemBuilder.Append("""Price Level B, Qty Break 4"",")
            ItemBuilder.Append("""Price Level C, Qty Break 4"",")
            ItemBuilder.Append("""Price Level D, Qty Break 4"",")
            ItemBuilder.Append("""Price Level E, Qty Break 4"",")
            ItemBuilder.Append("""Price Level F, Qty Break 4"",")
            ItemBuilder.Append("""Price Level A, Qty Break 5"",")
            ItemBuilder.Append("""Price Level B, Qty Break 5"",")
            ItemBuilder.Append("""Price Level C, Qty Break 5"",")
            ItemBuilder.Append("""Price Level D, Qty Break 5"",")
            ItemBuilder.Append("""Price Level E, Qty Break 5"",")
            ItemBuilder.Append("""Price Level F, Qty Break 5"",")
            ItemBuilder.Append("Inactive Item,Standard Cost")
            sWriter.WriteLine(ItemBuilder.ToString)

            dsData = clsDatabaseFunctions.ItemGetDataset("", "", "", "", "", "", False)
            ' When the table has no rows, the file holds only the header line and the export still
            ' counts as successful.
            If dsData.Tables(0).Rows.Count > 0 Then
                Dim nItemNumber As String = ""
                Dim nItemName As String = ""
                ' These values never change inside the loop, so every item gets the same buy,
                ' sell, inventory and income account values. Only the item number and name vary
                ' per row.
                Dim nBuy As String = "B"
                Dim nSell As String = "S"
                Dim nInventory As String = "I"
                Dim nAssetAccount As String = ""
                Dim nIncomeAccount As String = "4-1020"
                Dim nCOSAccount As String = ""
                Dim nItemPicture As String = ""
                Dim nDescription As String = ""
                Dim nUseDescriptionOnSale As String = ""
                Dim nCustomList1 As String = ""
                Dim nCustomList2 As String = ""
                Dim nCustomList3 As String = ""
                Dim nCustomField1 As String = ""
                Dim nCustomField2 As String = ""
                Dim nCustomField3 As String = ""
                Dim nPrimarySupplier As String = ""
                Dim nSupplierItemNumber As String = ""
                Dim nTaxCodeWhenBought As String = ""
                Dim nBuyUnitMeasure As String = ""
                Dim nOfItemsPerBuyingUnit As Integer = 0
                Dim nReorderQuantity As Integer = 0
                Dim nMinimumLevel As Integer = 0
                Dim nSellingPrice As Decimal = 0
                Dim nSellUnitMeasure As String = ""
                Dim nTaxCodeWhenSold As String = ""
                Dim nSellPriceInclusive As Decimal = 0
                Dim nSalesTaxCalculationMethod As String = ""
                Dim nOfItemsPerSellUnit As Integer = 0
                Dim nQuantityBreak1 As Integer = 0
                Dim nQuantityBreak2 As Integer = 0
                Dim nQuantityBreak3 As Integer = 0
                Dim nQuantityBreak4 As Integer = 0
                Dim nQuantityBreak5 As Integer = 0
                Dim nPriceALevel1 As Integer = 0
                Dim nPriceBLevel1 As Integer = 0
                Dim nPriceCLevel1 As Integer = 0
                Dim nPriceDLevel1 As Integer = 0
                Dim nPriceELevel1 As Integer = 0
                Dim nPriceFLevel1 As Integer = 0
                Dim nPriceALevel2 As Integer = 0
                Dim nPriceBLevel2 As Integer = 0
                Dim nPriceCLevel2 As Integer = 0
                Dim nPriceDLevel2 As Integer = 0
                Dim nPriceELevel2 As Integer = 0
                Dim nPriceFLevel2 As Integer = 0
                Dim nPriceALevel3 As Integer = 0
                Dim nPriceBLevel3 As Integer = 0
                Dim nPriceCLevel3 As Integer = 0
                Dim nPriceDLevel3 As Integer = 0
                Dim nPriceELevel3 As Integer = 0
                Dim nPriceFLevel3 As Integer = 0
                Dim nPriceALevel4 As Integer = 0
                Dim nPriceBLevel4 As Integer = 0
                Dim nPriceCLevel4 As Integer = 0
                Dim nPriceDLevel4 As Integer = 0
                Dim nPriceELevel4 As Integer = 0
                Dim nPriceFLevel4 As Integer = 0
                Dim nPriceALevel5 As Integer = 0
                Dim nPriceBLevel5 As Integer = 0
                Dim nPriceCLevel5 As Integer = 0
                Dim nPriceDLevel5 As Integer = 0
                Dim nPriceELevel5 As Integer = 0
                Dim nPriceFLevel5 As Integer = 0
                Dim nInactiveItem As String = ""
                Dim nStandardCost As Decimal = 0

                For Each oItemRow As DataRow In dsData.Tables(0).Rows
                    ' A DBNull in ItemNo or ItemDescription throws on conversion to String. That
                    ' ends the export through the Catch block.
                    nItemNumber = oItemRow("ItemNo")
                    nItemName = oItemRow("ItemDescription")

                    ' Every value is wrapped in quotes and separated by commas, in header order.
                    ' Numeric fields are written through string concatenation, so a zero prints as
                    ' 0.
                    sWriter.WriteLine("""" & nItemNumber & """,""" & nItemName & """,""" & nBuy & """,""" & nSell & """,""" & nInventory & """,""" & nAssetAccount & """,""" & nIncomeAccount & """,""" & nCOSAccount & """,""" & nItemPicture & """,""" & nDescription & """,""" & nUseDescriptionOnSale & """,""" & nCustomList1 & """,""" & _
                                      nCustomList2 & """,""" & nCustomList3 & """,""" & nCustomField1 & """,""" & _
                                      nCustomField2 & """,""" & nCustomField3 & """,""" & nPrimarySupplier & """,""" & _
                                      nSupplierItemNumber & """,""" & nTaxCodeWhenBought & """,""" & nBuyUnitMeasure & """,""" & _
                                      nOfItemsPerBuyingUnit & """,""" & nReorderQuantity & """,""" & nMinimumLevel & """,""" & _
                                      nSellingPrice & """,""" & nSellUnitMeasure & """,""" & nTaxCodeWhenSold & """,""" & _
                                      nSellPriceInclusive & """,""" & nSalesTaxCalculationMethod & """,""" & _
                                      nOfItemsPerSellUnit & """,""" & nQuantityBreak1 & """,""" & nQuantityBreak2 & """,""" & _
                                      nQuantityBreak3 & """,""" & nQuantityBreak4 & """,""" & nQuantityBreak5 & """,""" & _
                                      nPriceALevel1 & """,""" & _
                                      nPriceBLevel1 & """,""" & _
                                      nPriceCLevel1 & """,""" & _
                                      nPriceDLevel1 & """,""" & _
                                      nPriceELevel1 & """,""" & _
                                      nPriceFLevel1 & """,""" & _
                                      nPriceALevel2 & """,""" & _
                                      nPriceBLevel2 & """,""" & _
                                      nPriceCLevel2 & """,""" & _
                                      nPriceDLevel2 & """,""" & _
                                      nPriceELevel2 & """,""" & _
                                      nPriceFLevel2 & """,""" & _
                                      nPriceALevel3 & """,""" & _
                                      nPriceBLevel3 & """,""" & _
                                      nPriceCLevel3 & """,""" & _
                                      nPriceDLevel3 & """,""" & _
                                      nPriceELevel3 & """,""" & _
                                      nPriceFLevel3 & """,""" & _
                                      nPriceALevel4 & """,""" & _
                                      nPriceBLevel4 & """,""" & _
                                      nPriceCLevel4 & """,""" & _
                                      nPriceDLevel4 & """,""" & _
                                      nPriceELevel4 & """,""" & _
                                      nPriceFLevel4 & """,""" & _
                                      nPriceALevel5 & """,""" & _
                                      nPriceBLevel5 & """,""" & _
                                      nPriceCLevel5 & """,""" & _
                                      nPriceDLevel5 & """,""" & _
                                      nPriceELevel5 & """,""" & _
                                      nPriceFLevel5 & """,""" & _
                                      nInactiveItem & """,""" & _
                                      nStandardCost & """")
                    ' Each row advances the bar by its designer Step of 1.
                    ProgressBar1.PerformStep()
                Next
            End If

            bCompleted = True

            ' Closing flushes the buffered text to the file. bCompleted is already True here, but
            ' an exception from Close still goes to the Catch and reports failure.
            sWriter.Close()

        Catch ex As Exception
            bCompleted = False
            MsgBox("Error creating MYOB file: " & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "MYOB file")
            ' Return does not skip the Finally block, so after this message box the label still
            ' switches to the failure text.
            Return
        Finally
            ' This runs on success, on a caught error and after the Return above, so the label is
            ' always shown once Create is pressed.
            If bCompleted = True Then
                lblMsg.Visible = True
                lblMsg.Text = "MYOB Item list has been created successfully."
            Else
                lblMsg.Visible = True
                lblMsg.Text = "MYOB Item list cannot be created."
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user choose the output file. The file is opened once and closed again before its
    ''' path is stored.
    ''' </summary>
    Private Sub btnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        Dim myStream As System.IO.Stream = Nothing
        SaveFileDialog1.InitialDirectory = "c:\"
        SaveFileDialog1.Filter = "text files (*.txt)|*.txt"
        SaveFileDialog1.FilterIndex = 1
        ' RestoreDirectory puts the process's current directory back after the dialog closes, so
        ' browsing does not change it.
        SaveFileDialog1.RestoreDirectory = True
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ' OpenFile creates the chosen file, or empties it if it exists. This confirms the
                ' path can be written before it goes into the text box.
                myStream = SaveFileDialog1.OpenFile()
                If (myStream IsNot Nothing) Then
                    ' The path is only filled in when the file opened. After an error the text box
                    ' keeps its previous value.
                    txtFilePath.Text = SaveFileDialog1.FileName
                End If
            Catch Ex As Exception
                MessageBox.Show("Cannot read file from disk. Original error: " & Ex.Message)
            Finally
                ' Check this again, since we need to make sure we didn't throw an exception on open.
                If (myStream IsNot Nothing) Then
                    ' The handle must be released here, or the StreamWriter in btnCreate_Click
                    ' could not open the same file.
                    myStream.Close()
                End If
            End Try
        End If
    End Sub
End Class
