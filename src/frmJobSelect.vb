Public Class frmJobSelect

    Private Sub frmJobSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The cursor starts in the job number box, and since btnSearch is the AcceptButton, Enter
        ' runs the search.
        txtJobNo.Focus()
        PopulateDG(txtJobNo.Text, chkIsComplete.Checked, chkInactive.Checked)

    End Sub

    Private Sub PopulateDG(ByVal strJobNo As String, ByVal blnComplete As Boolean, ByVal blnInactive As Boolean)

        ' ****************************************************************
        ' * Procedure: PopulateDG
        ' * Purpose:   populate the datagrid
        ' * Date:      16/5/11
        ' ****************************************************************

        Dim dstJobs As DataSet
        ' Any failure, including in the data call, is shown in a message box and the grid keeps
        ' its previous contents.
        Try

            ' Jobs are limited to a window from 1000 days before now to one day after now, so
            ' older jobs never appear whatever the other filters say.
            dstJobs = clsDatabaseFunctions.JobGetDataset(strJobNo, "", 0L, blnComplete, blnInactive, Now.AddDays(-1000), Now.AddDays(1))


            dg.DataSource = dstJobs

            ' On an empty result the grid is rebound but the location text keeps whatever it
            ' showed before.
            If dstJobs.Tables(0).Rows.Count > 0 Then

                dg.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.FirstRowInGrid)

                ' Lets queued window messages run so the grid finishes its row activation before
                ' the counter is written.
                System.Windows.Forms.Application.DoEvents()
                ' FirstRowInGrid has just made the first row active, so the position is always 1,
                ' e.g. "1 of 25".
                txtGridLocation.Text = 1 & " of " & dg.Rows.Count

            End If

        Catch ex As Exception
            MessageBox.Show("PopulateDG:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Columns are addressed by position, so this layout depends on the column order JobGetDataset
    ''' returns. Column 0 stays hidden but its value is read as the job ID when a job is chosen.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout

        dg.DisplayLayout.Bands(0).Columns(0).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(1).Header.Caption = "Job Number"
        dg.DisplayLayout.Bands(0).Columns(1).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(2).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(3).Header.Caption = "Start Date"
        dg.DisplayLayout.Bands(0).Columns(3).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(4).Header.Caption = "Finish Date"
        dg.DisplayLayout.Bands(0).Columns(4).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(5).Header.Caption = "Description"
        dg.DisplayLayout.Bands(0).Columns(5).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(6).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(7).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(8).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(9).Hidden = True
        dg.DisplayLayout.Bands(0).Columns(10).Header.Caption = "% Complete"
        dg.DisplayLayout.Bands(0).Columns(10).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(11).Header.Caption = "Is Complete"
        dg.DisplayLayout.Bands(0).Columns(11).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
        dg.DisplayLayout.Bands(0).Columns(12).Hidden = True

    End Sub

    Private Sub btnGridStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGridStart.Click
        ' Navigation only acts when there are at least two rows. ActiveRow.Index is zero-based, so
        ' index 4 of 12 rows shows "5 of 12".
        If dg.Rows.Count > 1 Then
            dg.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.FirstRowInGrid)
            txtGridLocation.Text = dg.ActiveRow.Index + 1 & " of " & dg.Rows.Count
        End If


    End Sub

    Private Sub btnGridPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGridPrevious.Click
        If dg.Rows.Count > 1 Then
            dg.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.AboveRow)
            txtGridLocation.Text = dg.ActiveRow.Index + 1 & " of " & dg.Rows.Count
        End If

    End Sub

    Private Sub btnGridNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGridNext.Click
        If dg.Rows.Count > 1 Then
            dg.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.BelowRow)
            txtGridLocation.Text = dg.ActiveRow.Index + 1 & " of " & dg.Rows.Count
        End If


    End Sub

    Private Sub btnGridFinalRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGridFinalRecord.Click
        If dg.Rows.Count > 1 Then
            dg.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.LastRowInGrid)
            txtGridLocation.Text = dg.ActiveRow.Index + 1 & " of " & dg.Rows.Count
        End If

    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

        PopulateDG(txtJobNo.Text, chkIsComplete.Checked, chkInactive.Checked)

    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick

        ' ****************************************************************
        ' * Procedure: UltraExplorerBar1_ItemClick
        ' * Purpose:   handles a click
        ' * Inputs:    sender 
        ' *            e
        ' * Date:      19/February/2010 1430
        ' ****************************************************************

        ' capture the navigation button clicked
        Dim strGroup As String
        ' Routing matches on the group and item Text, not their Key, so renaming a caption changes
        ' which branch runs.
        strGroup = e.Item.Group.Text


        Select Case strGroup

            Case Is = "Job"
                ' ******************************************
                ' * used for jobs
                ' ******************************************

                ' set variables
                Dim strSelect As String
                strSelect = e.Item.Text

                Select Case strSelect
                    Case Is = "Select"

                        If dg.ActiveRow Is Nothing Then
                            MessageBox.Show("Select a Job")
                        Else
                            ' A job ID of 0 counts as no selection and keeps the dialog open.
                            ApplicationVariables.gJobID = CLng(dg.ActiveRow.Cells(0).Value)
                            If ApplicationVariables.gJobID = 0 Then
                                MessageBox.Show("Select a Job")
                            Else
                                Me.Close()
                            End If
                        End If


                    Case Is = "New"

                        ApplicationVariables.gJobID = 0
                        Dim frmAddEdit As New frmJobAddEdit
                        frmAddEdit.ShowDialog()

                    Case Is = "Edit"
                        ' ******************************************************
                        ' * we want to edit
                        ' ******************************************************
                        If dg.ActiveRow.Cells(0).Value IsNot Nothing Then

                            ApplicationVariables.gJobID = CLng(dg.ActiveRow.Cells(0).Value)

                            Dim frmAddEdit As New frmJobAddEdit
                            frmAddEdit.ShowDialog()

                        Else

                            MsgBox("Need to select record to update.", MsgBoxStyle.OkCancel, "No Record Selected")

                        End If

                    Case Is = "Exit"

                        Me.Close()

                End Select

        End Select


        ' Runs after every item click, so the grid and counter are rebuilt from the current filter
        ' values.
        PopulateDG(txtJobNo.Text, chkIsComplete.Checked, chkInactive.Checked)

    End Sub


End Class
