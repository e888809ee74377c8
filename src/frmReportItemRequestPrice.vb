Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports CyrofenInventoryBusinessFramework
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports System.Threading

Public Class frmReportItemRequestPrice

    Dim frmParent As Form = Nothing

    Public Sub New(ByRef frm As System.Windows.Forms.Form)

        InitializeComponent()
        frmParent = frm

    End Sub

    Private Sub frmReportItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' frmParent must be set by the constructor; Load reads its WindowState.
        If frmParent.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If

        lblMsg.Text = ""
        ' load table iCategory and iItemType from database
        PopulateComboBoxes()

    End Sub

    Private Sub PopulateComboBoxes()
        PopulateCategory()
        PopulateItemType()

    End Sub

    Private Sub PopulateCategory()
        Dim ds As DataSet
        ds = clsDatabaseFunctions.iCategoryGetDataset()
        cmbCategory.DataSource = ds
        cmbCategory.ValueMember = "CategoryID"
        Me.cmbCategory.DisplayMember = "CategoryDescription"
        cmbCategory.DataBind()

        ' Zero or a negative ID leaves the category combo unselected.
        If ApplicationVariables.gCategoryID > 0 Then
            cmbCategory.Value = ApplicationVariables.gCategoryID

        End If

    End Sub

    Private Sub cmbCategory_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbCategory.InitializeLayout

        cmbCategory.DisplayLayout.Bands(0).Columns(0).Hidden = True
        Me.cmbCategory.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Category"

    End Sub

    Private Sub PopulateItemType()

        cmbItemType.DataSource = clsGeneralMethods.getItemTypeTable()

    End Sub

    Private Sub cmbItemType_InitializeLayout(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles cmbItemType.InitializeLayout
        Me.cmbItemType.DisplayLayout.Bands(0).Columns(0).Header.Caption = "Type"
    End Sub

    Private Sub btnRunReport_Click(sender As System.Object, e As System.EventArgs) Handles btnRunReport.Click

        SaveFileDialog1.Filter = "Excel File|*.xls|All Files|*.*" ' Excel file extension
        SaveFileDialog1.FilterIndex = 0
        SaveFileDialog1.Title = "Save Excel File"
        SaveFileDialog1.ShowDialog() ' shows the Save dialog and the user can specify a file name.

        ' check 'cancel' is not clicked from the open dialog
        If Not (SaveFileDialog1.FileName = "") Then   ' If the file name is not "", open the file


            CreateReport((SaveFileDialog1.FileName))

        End If

    End Sub

    Private Sub CreateReport(strFilelocation As String)

        Dim ds As New DataSet

        Try
            Cursor.Current = Cursors.WaitCursor
            Dim sql As String
            ' Only this exact report path builds and exports the sheet; any other value skips the
            ' query and export, and the code then falls through to the success message.
            Select Case ApplicationVariables.gRptFileName
                Case ("\Reports\rptItemRequestPricing.rpt")
                    sql = "SELECT iCategory.CategoryDescription AS Category, iItem.ItemSupplierPartNo AS [Supplier No.], iItem.ItemDescription AS [Description], iItem.ItemNo AS [Item No] " & _
                    "FROM iItem INNER JOIN iCategory ON iItem.CategoryID = iCategory.CategoryID " & _
                    "WHERE (iItem.ItemIsInactive = @ItemIsInactive) AND (iCategory.CategoryDescription LIKE @CategoryDescription) AND (iItem.ItemDescription LIKE @ItemDescription) " & _
                    "ORDER BY iCategory.CategoryDescription, iItem.ItemDescription, iItem.ItemSupplierPartNo "

                    Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                        Dim cm As New SqlClient.SqlCommand(sql, cn)

                        cn.Open()

                        With cm
                            ' Inactive items are always excluded here; chkInactive is not read.
                            .Parameters.AddWithValue("@ItemIsInactive", False).Value = False
                            ' Category is matched by its displayed text as a prefix, not by
                            ' CategoryID: "Bolts" becomes "Bolts%", and an empty combo gives "%",
                            ' which matches every category.
                            .Parameters.AddWithValue("@CategoryDescription", cmbCategory.Text & "%").Value = cmbCategory.Text & "%"
                            ' Same prefix rule for description; a % or _ typed by the user acts as
                            ' a LIKE wildcard.
                            .Parameters.AddWithValue("@ItemDescription", Me.txtDescription.Text & "%").Value = Me.txtDescription.Text & "%"
                        End With

                        Dim da As New SqlClient.SqlDataAdapter(cm)
                        da.Fill(ds, "iItem")

                        cn.Close()

                    End Using

                    ' Added after the fill, so these columns are empty in every row and appear
                    ' after Item No for suppliers to complete.
                    ds.Tables(0).Columns.Add("Price ($) each")
                    ds.Tables(0).Columns.Add("Note")
                    ' The grid stays hidden; it is bound only so the exporter has rows to write.
                    dg.DataSource = ds
                    dg.DataBind()

                    ' must be added to slow down the process, otherwise it will give you error that format not avaliable for xls file
                    Thread.Sleep(5000)
                    UltraGridExcelExporter1.Export(dg, strFilelocation)
                    ds.Dispose()

            End Select

            lblMsg.Text = ("Report saved successfully...")

        Catch ex As Exception
            MessageBox.Show("Create Report :" & ex.Message)
        Finally
            ' These globals are cleared whether the export succeeds, fails or never runs.
            ApplicationVariables.gItemNo = ""
            ApplicationVariables.gCategory = ""
            ApplicationVariables.gCategoryNo = ""
            ApplicationVariables.gType = ""
            ApplicationVariables.gItemAltNo = ""
            ApplicationVariables.gDescription = ""
            ApplicationVariables.gInactive = ""

            Cursor.Current = Cursors.Default

        End Try
    End Sub
End Class
