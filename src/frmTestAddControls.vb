' Adds one 80x20 progress bar per job that is neither inactive nor complete, labelled with its job
' number, four to a row.
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinProgressBar

Public Class frmTestAddControls

    Private Sub frmTestAddControls_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sqlparams(1) As SqlParameter
        sqlparams(0) = New SqlParameter("@JobIsInactive", False)
        sqlparams(1) = New SqlParameter("@JobIsComplete", False)

        Dim ds As DataSet = clsDbiJob.GetDataSet(sqlparams)

        Dim left, top As Integer
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

            Dim progbar As New UltraProgressBar
            progbar.Width = 80
            progbar.Height = 20

            ' Every fourth bar starts a new row 30 pixels lower; top rises before use, so the
            ' first row sits at 30.
            If i Mod 4 = 0 Then
                top += progbar.Height + 10
                left = 0

            End If
            progbar.Text = ds.Tables(0).Rows(i).Item("JobNo")
            progbar.Top = top
            ' Column 0–3 times 85 plus a 26-pixel margin, e.g. the third bar in a row sits at 26 +
            ' 2*85 = 196.
            progbar.Left = 26 + left * (progbar.Width + 5)
            left += 1
            Me.Controls.Add(progbar)
        Next
    End Sub
End Class
