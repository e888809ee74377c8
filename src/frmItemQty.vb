Imports System
Imports System.Data
Imports System.Windows.Forms.Application


Partial Public Class frmItemQty

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim rslt As Boolean, rRows As DataSet
        Try

            ' Both the kit and item ids must be set; if either is zero, nothing is saved, yet the
            ' form still closes.
            If ApplicationVariables.gAssemblyKitID <> 0 And ApplicationVariables.gItemID <> 0 Then

                rRows = clsDatabaseFunctions.AssemblyKitItemGetDatasetByAssemblyKitIDItemID(ApplicationVariables.gAssemblyKitID, ApplicationVariables.gItemID)

                If rRows.Tables(0).Rows.Count = 0 Then

                    rslt = clsDatabaseFunctions.AssemblyKitItemInsert(ApplicationVariables.gAssemblyKitID, ApplicationVariables.gItemID, CInt(txtQty.Value))
                Else
                    Dim rID As Long = CLng(rRows.Tables(0).Rows(0).Item("AssemblyKitItemID"))
                    Dim recQty As Integer = CInt(rRows.Tables(0).Rows(0).Item("AssemblyKitItemQuantity"))
                    ' Adds to the stored quantity rather than replacing it: stored 3 plus entered
                    ' 2 saves 5.
                    rslt = clsDatabaseFunctions.AssemblyKitItemUpdate(rID, CInt(recQty + txtQty.Value))
                End If

            End If

        Catch ex As Exception
            rslt = False
            MsgBox("Error inserting assembly kit item : " & ex.Message)
        Finally
            ' Closes on every path, including after an error message.
            Me.Close()
        End Try


    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click

        Me.Close()
    End Sub

    Private Sub frmItemQty_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtQty.Focus()
        txtQty.SelectAll()
        DoEvents()
    End Sub
End Class
