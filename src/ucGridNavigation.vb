''' <summary>
''' The record bar the list screens place under their grid: buttons for the first, previous, next
''' and last row of MyGrid, and which row of how many is active.
''' </summary>
Public Class ucGridNavigation

    Private WithEvents m_dgGrid As Infragistics.Win.UltraWinGrid.UltraGrid

    ''' <summary>
    ''' The grid the buttons move through. The screens set it again after each new binding, so the
    ''' count is read afresh then.
    ''' </summary>
    Public Property MyGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Get
            Return m_dgGrid
        End Get
        Set(ByVal value As Infragistics.Win.UltraWinGrid.UltraGrid)
            m_dgGrid = value
            ShowPosition()
        End Set
    End Property

    Private Sub GoToRow(ByVal action As Infragistics.Win.UltraWinGrid.UltraGridAction)
        If m_dgGrid Is Nothing Then Exit Sub
        m_dgGrid.PerformAction(action)
        ShowPosition()
    End Sub

    Private Sub ShowPosition()
        If m_dgGrid Is Nothing OrElse m_dgGrid.Rows.Count = 0 Then
            lblRecord.Text = "No records"
        ElseIf m_dgGrid.ActiveRow Is Nothing Then
            lblRecord.Text = m_dgGrid.Rows.Count & " records"
        Else
            lblRecord.Text = "Record " & (m_dgGrid.ActiveRow.Index + 1) & " of " & m_dgGrid.Rows.Count
        End If
    End Sub

    Private Sub m_dgGrid_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_dgGrid.AfterRowActivate
        ShowPosition()
    End Sub

    Private Sub btnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        GoToRow(Infragistics.Win.UltraWinGrid.UltraGridAction.FirstRowInGrid)
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        GoToRow(Infragistics.Win.UltraWinGrid.UltraGridAction.PrevRow)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        GoToRow(Infragistics.Win.UltraWinGrid.UltraGridAction.NextRow)
    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        GoToRow(Infragistics.Win.UltraWinGrid.UltraGridAction.LastRowInGrid)
    End Sub

End Class
