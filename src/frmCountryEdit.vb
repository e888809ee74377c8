Option Explicit On
Option Strict On
Imports System.Data.SqlClient

Public Class frmCountryEdit

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the first column of the first matching row, or 0 when none matches or the lookup
    ''' throws.
    ''' </summary>
    Private Function ValidateData(ByVal strData As String) As Long

        Dim dsValid As DataSet
        Dim lngValue As Long = 0
        Try
            dsValid = clsDatabaseFunctions.CountryGetDataset("", strData)
            If dsValid.Tables(0).Rows.Count >= 1 Then lngValue = CLng(dsValid.Tables(0).Rows(0).Item(0))
        Catch ex As Exception
            lngValue = 0     ' blank out the returning information

        End Try
        Return lngValue     ' Return Data from function

    End Function

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Dim lngValue As Long = 0 ' Blank the record ID
        Try
            ' Only null or empty text is rejected; spaces pass.
            If String.IsNullOrEmpty(txtCountry.Text) Then
                MsgBox("Country is empty.", MsgBoxStyle.OkOnly, "Data Error")
            Else
                lngValue = ValidateData(Me.txtCountry.Text)
                ' An existing name keeps its ID; the typed code is not saved.
                If lngValue = 0 Then
                    clsDatabaseFunctions.CountryInsert(Me.txtCode.Text, Me.txtCountry.Text) ' Save the data to the database
                    ' Reads back the new ID by name; 0 if that lookup fails.
                    lngValue = ValidateData(Me.txtCountry.Text) ' Get the new ID
                End If
                gID = lngValue          ' Return the ID to the calling form
                Me.Close()              ' Exit back to the calling form
            End If

        Catch ex As Exception
            MessageBox.Show("Error Save/Exit " & ex.Message)
        End Try
    End Sub

End Class
