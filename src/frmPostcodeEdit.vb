Imports System.Data.SqlClient
Imports ApplicationVariables

Public Class frmPostcodeEdit

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validating data after saving to the server.
    ''' </summary>
    Private Function ValidateData(ByVal strData) As Int64
        Try
            Dim result As Int64 = 0
            Dim ds As DataSet = clsDatabaseFunctions.PostcodeGetDataset(strData)
            If ds.Tables(0).Rows.Count >= 1 Then
                result = CType(ds.Tables(0).Rows(0)(0), Int64)
            Else
                result = 0
            End If
            ValidateData = result
        Catch ex As Exception
            MessageBox.Show("Error Validate Data " & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Save/Exit Form
    ''' </summary>
    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Dim ID As Int64 = 0
        Try
            'Check Postcode Not Null
            If String.IsNullOrEmpty(txtPostcode.Text) Then
                MsgBox("Postcode is empty.", MsgBoxStyle.OkOnly, "Data Error")
                Exit Sub
            End If

            'Step 1   Validate Record
            ID = ValidateData(txtPostcode.Text)
            If ID = 0 Then
                'Parameter not found      Insert Parameter
                clsDatabaseFunctions.PostcodeInsert(txtPostcode.Text)
                ' Read the ID back after the insert so that the caller gets the ID of the new row.
                ID = ValidateData(txtPostcode.Text)
            Else
                'Parameter does exist    Update Parameter
                clsDatabaseFunctions.PostcodeUpdate(ID, txtPostcode.Text)
            End If
            ' gID is set only on this path. An empty postcode or an exception leaves it unchanged
            ' and keeps the dialog open.
            gID = ID

            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Error Save\Exit " & ex.Message)
        End Try
    End Sub

End Class
