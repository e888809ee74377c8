' Lists pick requests for jobs in a two-level grid and lets the user act on the selected request.
' Request rows and their item rows are fetched separately, filtered by the same job number and
' description boxes, then joined by RequestPickingKey so the grid nests items under each request.
' Each explorer bar item reads the grid's active row. Pick and Print copy its job and request key
' into ApplicationVariables before opening a dialog. Mark Complete updates every item row of the
' request. Pick and Mark Complete both refill the grid afterwards.
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Win
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports System.Data.SqlClient

Imports CyrofenInventoryBusinessFramework.BusinessFramework

Public Class frmJobRequestPickWarning
    Dim frmParent As Form = Nothing
    Dim m_blnIsReturn As Boolean
    Const m_strFormName As String = "frmJobRequestPickWarning"

    Private Sub frmJobsView_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        '---------------------------------------------------------------------------------------------------
        ' Purpose: Act on certain shortcuts to close form. 
        '---------------------------------------------------------------------------------------------------
        If e.Control And e.KeyCode = Keys.X Then
            Me.Close()
        End If

    End Sub

    Private Sub frmJobPickList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KeyPreview = True
        ' Filling the grid here binds it, which raises InitializeLayout. That handler expects the
        ' column names returned by both queries.
        PopulateDG()
    End Sub

    Private Sub PopulateDG()
        Dim ds As DataSet = New DataSet

        Try
            Dim ds1, ds2 As DataSet

            ' Both sets use the same filter text, so the item rows match the request rows shown.
            ds1 = clsDbiRequestPicking.GetDataSetViewWarning(txtJobNo.Text, txtDesciption.Text)
            ds2 = clsDbiRequestPicking.GetDataSetItem(txtJobNo.Text, txtDesciption.Text)

            ' Copy is needed because a DataTable can belong to only one DataSet, and adding the
            ' original table would throw.
            ds.Tables.Add(ds1.Tables(0).Copy)
            ds.Tables.Add(ds2.Tables(0).Copy)

            ' Adding the relation enforces constraints: parent keys must be unique and every item
            ' key must match a request. A violation throws here and is reported by the catch
            ' below.
            Dim relDS As DataRelation = New DataRelation("RequestPickingID", ds.Tables(0).Columns("RequestPickingKey"), ds.Tables(1).Columns("RequestPickingKey"))
            ds.Relations.Add(relDS)

            ' The relation makes the grid show the item table as band 1 under each request row.
            dg.DataSource = ds
            dg.DataBind()

        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Every column named here must exist in the query results, or the indexer throws during
    ''' binding. Band 1 exists only because PopulateDG adds the relation.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        dg.DisplayLayout.BorderStyle = UIElementBorderStyle.Rounded4
        dg.DisplayLayout.Bands(0).PerformAutoResizeColumns(False, PerformAutoSizeType.None)
        dg.DisplayLayout.Bands(0).Columns("JobID").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("JobNo").Header.Caption = "Job No."
        dg.DisplayLayout.Bands(0).Columns("JobNo").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("JobDescription").Header.Caption = "Job Description"
        dg.DisplayLayout.Bands(0).Columns("JobDescription").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("JobDescription").CellMultiLine = DefaultableBoolean.True
        dg.DisplayLayout.Bands(0).Columns("Request By").Header.Caption = "Request By"
        dg.DisplayLayout.Bands(0).Columns("Request By").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("RequestPickingNote").Header.Caption = "Note"
        dg.DisplayLayout.Bands(0).Columns("RequestPickingNote").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("RequestPickingNote").CellMultiLine = DefaultableBoolean.True
        dg.DisplayLayout.Bands(0).Columns("RequestPickingRequiredDate").Header.Caption = "Req'd Date"
        dg.DisplayLayout.Bands(0).Columns("RequestPickingRequiredDate").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(0).Columns("RequestPickingRequiredDate").Format = "dd/MM/yyyy"
        ' Hidden columns stay in the row's Cells collection, so ItemClick can still read JobID and
        ' RequestPickingKey from the active row.
        dg.DisplayLayout.Bands(0).Columns("Picked By").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("RequestPickingCompleteDate").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("RequestPickingCourier").Hidden = True
        dg.DisplayLayout.Bands(0).Columns("RequestPickingKey").Hidden = True

        ' Hide key fields in band 1
        dg.DisplayLayout.Bands(1).Columns("RequestPickingID").Hidden = True

        dg.DisplayLayout.Bands(1).Columns("ItemNo").Header.Caption = "Item No"
        dg.DisplayLayout.Bands(1).Columns("ItemNo").CellActivation = Activation.NoEdit

        dg.DisplayLayout.Bands(1).Columns("ItemDescription").Header.Caption = "Item Description"
        dg.DisplayLayout.Bands(1).Columns("ItemDescription").CellActivation = Activation.NoEdit

        dg.DisplayLayout.Bands(1).Columns("RequestPickingQuantity").Header.Caption = "Qty"
        dg.DisplayLayout.Bands(1).Columns("RequestPickingQuantity").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(1).Columns("RequestPickingQuantity").CellAppearance.TextHAlign = HAlign.Right
        dg.DisplayLayout.Bands(1).Columns("RequestPickingQuantity").Width = 50

        dg.DisplayLayout.Bands(1).Columns("RequestPickingQtyPicked").Header.Caption = "Picked Qty"
        dg.DisplayLayout.Bands(1).Columns("RequestPickingQtyPicked").CellActivation = Activation.NoEdit
        dg.DisplayLayout.Bands(1).Columns("RequestPickingQtyPicked").CellAppearance.TextHAlign = HAlign.Right
        dg.DisplayLayout.Bands(1).Columns("RequestPickingQtyPicked").Width = 50

        dg.DisplayLayout.Bands(1).Columns("RequestPickingKey").Hidden = True
    End Sub


    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PopulateDG()
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        Try
            ' Items are matched by caption, so the Case strings must match the explorer bar text
            ' exactly.
            Dim strBtnPressed As String = e.Item.Text

            Select Case strBtnPressed
                Case "Pick"
                    ApplicationVariables.g_blnPicking = True
                    ' With no active row, or with an item row active, these cell reads throw. The
                    ' outer handler then shows and logs the error.
                    ApplicationVariables.g_strJobNumber = Me.dg.ActiveRow.Cells("JobNo").Value
                    ApplicationVariables.gJobID = Me.dg.ActiveRow.Cells("JobID").Value

                    ApplicationVariables.g_guidRequestPickingKey = Me.dg.ActiveRow.Cells("RequestPickingKey").Value

                    ' The comparison ignores case, so "sale" or "Sale" also opens the item-removal
                    ' form instead of the pick list.
                    If UCase(ApplicationVariables.g_strJobNumber) = "SALE" Then
                        Dim frm As frmUserRemoveItems = New frmUserRemoveItems()
                        frm.ShowDialog()
                    Else
                        Dim frm As frmJobPickList = New frmJobPickList(True)
                        frm.ShowDialog()
                    End If

                    ' The grid is refilled after the modal dialog closes so it reflects changes
                    ' made there.
                    PopulateDG()

                Case "Print"
                    ApplicationVariables.gRptFileName = "\Reports\rptJobPickRequestList.rpt"

                    ' Print passes the job and request key through the same globals as Pick, then
                    ' opens the report viewer modally.
                    ApplicationVariables.gJobID = Me.dg.ActiveRow.Cells("JobID").Value
                    ApplicationVariables.g_guidRequestPickingKey = Me.dg.ActiveRow.Cells("RequestPickingKey").Value

                    Dim frm As frmReportsViewer = New frmReportsViewer()
                    frm.ShowDialog()

                Case "Mark Complete"
                    Try
                        Dim ds As DataSet
                        Dim guidKey As Guid
                        Dim guidID As Guid
                        ' Reading the key before the query means an empty selection fails here,
                        ' inside the inner Try.
                        guidKey = Me.dg.ActiveRow.Cells("RequestPickingKey").Value

                        Dim Parameters(0) As SqlParameter
                        Parameters(0) = New SqlClient.SqlParameter("@RequestPickingKey", guidKey)
                        ' This fetches every item row that belongs to the selected request.
                        ds = clsDbiRequestPicking.GetDataSet(Parameters)

                        ' Each item row is updated on its own by its RequestPickingID. A request
                        ' with no rows updates nothing, but the grid is still refreshed.
                        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                            guidID = ds.Tables(0).Rows(i).Item("RequestPickingID")

                            ' ReDim without Preserve drops the key parameter, which is no longer
                            ' needed once the rows are fetched.
                            ReDim Parameters(2)
                            ' For example, a request with three item rows gets three updates, each
                            ' stamped with the current time and user and flagged complete.
                            Parameters(0) = New SqlClient.SqlParameter("@RequestPickingCompleteDate", Now)
                            Parameters(1) = New SqlClient.SqlParameter("@RequestPickingPickedBy", ApplicationVariables.gContactID)
                            Parameters(2) = New SqlClient.SqlParameter("@RequestPickingIsComplete", True)
                            clsDbiRequestPicking.Update(guidID, Parameters)
                        Next

                        PopulateDG()

                    Catch ex As Exception
                        ' Any failure in this block, including a database error, shows this
                        ' selection message and is not logged.
                        MessageBox.Show("No item selected. Select item to complete.", "Complete", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    End Try

                Case "Exit"
                    ' The shared request key is cleared on exit so it does not carry over to later
                    ' forms.
                    ApplicationVariables.g_guidRequestPickingKey = Nothing
                    Me.Close()

            End Select
        Catch ex As Exception
            MessageBox.Show("frmJobRequestPickWarning-UltraExplorerBar1_ItemClick: " & ex.Message)
            ' The error is logged with the time and the machine name held in ApplicationVariables.
            clsDbxLoggingError.Insert(Now, ex.Message, "frmJobRequestPickWarning-UltraExplorerBar1_ItemClick: ", ApplicationVariables.g_strMachine)
        End Try
    End Sub

    ''' <summary>
    ''' This is the handler wired to the search button. It refills the grid with the current filter
    ''' text.
    ''' </summary>
    Private Sub btnSearch_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        PopulateDG()
    End Sub
End Class
