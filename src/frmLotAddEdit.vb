Public Class frmLotAddEdit

    Private Sub frmLotAddEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' fill from database
        If (ApplicationVariables.gLotID > 0) Then
            PopulateFrom()
        End If
    End Sub

    Public Sub PopulateFrom()
        Try
            Dim dspopulate As DataSet = clsDatabaseFunctions.LotGetDatasetByLotID(ApplicationVariables.gLotID)

            ' Only the first row is read; with none, the box stays empty.
            If dspopulate.Tables(0).Rows.Count > 0 Then
                txtDescription.Text = CStr(dspopulate.Tables(0).Rows(0)("LotDescription"))
            End If
        Catch exErr As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The form closes only if the database call does not throw; otherwise it stays open with the
    ''' text kept.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' save changes
        Try
            ' ID 0 means a new lot; any other value, negative included, updates that ID.
            If ApplicationVariables.gLotID = 0 Then
                clsDatabaseFunctions.LotInsert(txtDescription.Text)
            Else
                clsDatabaseFunctions.LotUpdate(ApplicationVariables.gLotID, txtDescription.Text)
            End If

            ' exit
            Me.Close()
        Catch exErr As Exception

        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub


End Class
