Option Explicit On
Public Class frmPalletAddEdit

    Private Sub frmPalletAddEdit_Load(sender As System.Object, e As System.EventArgs) _
        Handles MyBase.Load

        ' A gPalletID of 0 means a new pallet, so nothing is loaded.
        If gPalletID > 0 Then
            PopulateFrom()
        End If
    End Sub

    Public Sub PopulateFrom()

        Try

            Dim objDataSet As DataSet

            objDataSet = clsDatabaseFunctions.PalletGetDatasetByPalletID(gPalletID)

            ' With no matching row the description stays blank.
            If objDataSet.Tables(0).Rows.Count > 0 Then
                txtDescription.Text = objDataSet.Tables(0).Rows(0)("PalletDescription")
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) _
        Handles btnSave.Click

        Try

            If gPalletID = 0 Then
                clsDatabaseFunctions.PalletInsert(txtDescription.Text)
            Else
                clsDatabaseFunctions.PalletUpdate(gPalletID, txtDescription.Text)
            End If

            ' Reached only when the insert or update did not throw, so a failed save leaves the
            ' dialog open.
            Me.Close()

        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) _
     Handles btnExit.Click

        Me.Close()
    End Sub

End Class
