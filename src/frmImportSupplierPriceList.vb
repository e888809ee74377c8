Imports System.IO
Imports System.Data.OleDb

Public Class frmImportSupplierPriceList
    Private m_ds As DataSet
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim s As Stream = Nothing
        Dim OpenFileDialog As New OpenFileDialog With {.InitialDirectory = "c:\", _
                                                       .Filter = "xls files (*.xls)|*.xls|xlsx files (*.xlsx)|*.xlsx|All files (*.*)|*.*", _
                                                       .FilterIndex = 1, _
                                                       .RestoreDirectory = True}
        If OpenFileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.txtExcelPath.Text = OpenFileDialog.FileName
            m_ds = New DataSet
            m_ds = ReadExcelIntoDataset(txtExcelPath.Text)
            Me.dg.DataSource = m_ds
            Me.dg.DataBind()
        End If

    End Sub

    Function ReadExcelIntoDataset(ByVal file As String) As System.Data.DataSet
        Dim ds As DataSet = New DataSet
        If Not System.IO.File.Exists(file) Then
            MessageBox.Show("The file provided doesn't exist. Please check the name and try again")
            Return ds
        End If
        Try


            ' Only a sheet named Sheet1 is read; any other name fails, shows the error and returns
            ' Nothing.
            Dim SQL As New String(CType("SELECT * FROM [sheet1$]", Char()))
            ' Jet with Excel 8.0 reads the first row as column headers, so "Item No", "Note" and
            ' "Price ($) each" must appear exactly as header text there.
            Dim dbConnection As New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source='" & file & " '; Extended Properties='Excel 8.0';")
            Dim dbDataAdapter As New OleDbDataAdapter(SQL, dbConnection)

            Try
                dbDataAdapter.Fill(ds)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                ds = Nothing
            Finally
                dbConnection.Close()
            End Try

        Catch exception As Exception
            MessageBox.Show(exception.Message)
            ds = Nothing
        End Try


        Return ds
    End Function

    Private Function CleanDataString(ByVal strData As String) As String
        Dim strReturn As String
        strReturn = strData
        strReturn = Trim(strReturn)
        strReturn = Replace(strReturn, Chr(13) & Chr(10), " ")
        strReturn = Replace(strReturn, Chr(13), " ")
        strReturn = Replace(strReturn, Chr(10), " ")
        strReturn = Replace(strReturn, Chr(9), " ")
        strReturn = clsGeneralMethods.CleanInput(strReturn)
        strReturn = Trim(strReturn)
        Return strReturn
    End Function

    Private Sub ToolStripLabel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripLabel1.Click
        Try
            ' If no file was loaded, m_ds is Nothing or has no tables, so this throws and the
            ' outer Catch ends the import silently with no completion message.
            For i As Integer = 0 To m_ds.Tables(0).Rows.Count - 1
                ' A blank item number cannot convert to String, and the whole import stops at that
                ' row.
                Dim strItemNumber As String = m_ds.Tables(0).Rows(i).Item("Item No")
                'Notes
                If m_ds.Tables(0).Rows(i).Item("Note") Is DBNull.Value Or m_ds.Tables(0).Rows(i).Item("Note") Is Nothing Then
                    'Do nothing.
                Else
                    ' Only items found with an ID above zero are updated; unknown item numbers are
                    ' skipped without notice.
                    Dim lngItemID As Long = clsDbiItem.GetID(strItemNumber)
                    If lngItemID > 0 Then
                        Dim strNote As String = m_ds.Tables(0).Rows(i).Item("Note")
                        If Not String.IsNullOrEmpty(strNote) Then
                            clsDbiItem.Update(lngItemID, New SqlClient.SqlParameter("@ItemNotes", strNote))
                        End If
                    End If
                End If



                'Price Updates
                If m_ds.Tables(0).Rows(i).Item("Price ($) each") Is DBNull.Value Or m_ds.Tables(0).Rows(i).Item("Price ($) each") Is Nothing Then
                    'Do nothing.
                Else
                    Dim lngItemPriceID As Long = clsDbiItemPrice.GetID(strItemNumber)
                    If lngItemPriceID > 0 Then
                        ' A price that cannot convert to Double skips only this row's cost update.
                        ' The cost takes effect from the moment of import.
                        Try
                            Dim dblPrice As Double = m_ds.Tables(0).Rows(i).Item("Price ($) each")
                            clsDbiItemPrice.Update(lngItemPriceID, _
                                                       New SqlClient.SqlParameter("@ItemPriceEffectiveDate", Now), _
                                                       New SqlClient.SqlParameter("@ItemCost", dblPrice))

                        Catch ex As Exception

                        End Try
                    End If
                End If

            Next
            MessageBox.Show("Import Complete...")
        Catch ex As Exception

        End Try
    End Sub
End Class
