Option Explicit On

''' <summary>
''' Adds a department when gDepartmentID is 0, otherwise edits that department.
''' </summary>
Public Class frmDepartmentEdit

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub PopulateForm(ByVal intID As Long)
        Try
            ' An ID of 0 means a new department, so the boxes stay blank.
            If intID = 0 Then
                Exit Sub
            End If

            Dim dsDepartment As New CyrofenInventory.xDepartmentDataSet
            Dim daDepartment As New CyrofenInventory.xDepartmentDataAdapter

            daDepartment.Fill(dsDepartment, intID)
            ' Columns are read by position: 1 is the code and 2 is the name. If no row matches,
            ' Rows(0) throws and the catch reports it.
            txtDepartmentCode.Text = dsDepartment.Tables(0).Rows(0).Item(1)
            txtDepartmentName.Text = dsDepartment.Tables(0).Rows(0).Item(2)
        Catch ex As Exception
            MessageBox.Show("Error Populating Form " & ex.Message)
        End Try
    End Sub

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click

        Try
            If (String.IsNullOrEmpty(txtDepartmentCode.Text) = True) Or _
               (String.IsNullOrEmpty(txtDepartmentName.Text) = True) Then
                MsgBox("Department Code is empty.", MsgBoxStyle.OkOnly, "Data Error")
            Else
                ' Uses the same global the form was loaded from, so the update targets the
                ' department shown.
                If gDepartmentID = 0 Then
                    clsDatabaseFunctions.DepartmentInsert(txtDepartmentCode.Text, _
                                                        txtDepartmentName.Text)
                Else
                    clsDatabaseFunctions.DepartmentUpdate(gDepartmentID, _
                                                        txtDepartmentCode.Text, _
                                                        txtDepartmentName.Text)

                End If
                ' Closes only after a save without an exception. On error the typed values stay
                ' for another try.
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show("Error Save/Exit " & ex.Message)
        End Try

    End Sub

    Private Function ValidateDepartmentCode(ByVal strDepartmentCode As String) As Boolean

        Dim bolValidate As Boolean = True

        Try
            Dim dsDepartment As DataSet = clsDatabaseFunctions.DepartmentGetDataset()

            If dsDepartment.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("Department Code already exists")
                bolValidate = False
            Else

                If txtDepartmentName.Text = "" Then
                    MessageBox.Show("Must have a Description")
                    bolValidate = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error ValidateDepartmentCode" & ex.Message)
        End Try

        Return bolValidate
    End Function

    Private Sub frmDepartmentEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' gDepartmentID must be set before the form is shown.
        PopulateForm(gDepartmentID)
    End Sub
End Class
