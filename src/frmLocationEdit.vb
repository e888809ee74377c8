''' <summary>
''' Creates or edits one location record, with the caller choosing the record through the shared
''' gLocationID and gSiteID values before the form opens. A location ID of zero means a new record.
''' Otherwise, loading the form reads that location's name into the text box. Saving inserts a new
''' row or updates the existing one under the current site.
''' </summary>
Public Class frmLocationEdit

#Region "Form Events"

    Private Sub frmCategoryEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' gLocationID is read again when saving, so it must not change while the form is open.
        PopulateForm(gLocationID)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region "General Functions"

    Private Sub PopulateForm(ByVal intLocationID As Long)
        Try
            ' A zero ID is a new location, so the text box is left empty.
            If intLocationID = 0 Then Exit Sub

            Dim stSelect As String = "SELECT LocationID, LocationName, SiteID FROM iLocation " & _
                                     "WHERE (LocationID = @LocationID)"

            Using sqlConnection As New SqlClient.SqlConnection(gConnectionString)
                Dim sqlCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(stSelect, sqlConnection)
                Dim sdrLocation As SqlClient.SqlDataReader
                sqlConnection.Open()

                With sqlCommand.Parameters
                    .AddWithValue("@LocationID", intLocationID).Value = intLocationID
                End With

                sdrLocation = sqlCommand.ExecuteReader()
                ' If no row matches, the text box keeps its text; if several match, the last row's
                ' name is shown.
                While sdrLocation.Read
                    txtLocation.Text = sdrLocation("LocationName")
                End While
                sdrLocation.Close()
                sqlConnection.Close()
            End Using

        Catch ex As Exception
            MessageBox.Show("Error Populate Form " & ex.Message)
        End Try
    End Sub

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        Try
            ' Only empty text is rejected; a name of spaces passes.
            If String.IsNullOrEmpty(txtLocation.Text) Then
                MsgBox("Name or Description is empty.", MsgBoxStyle.OkOnly, "Data Error")
            Else
                ' A zero or negative site ID saves nothing and leaves the form open.
                If gSiteID > 0 Then
                    If gLocationID = 0 Then
                        clsDbiLocation.Insert(txtLocation.Text, gSiteID, True)
                    Else
                        clsDbiLocation.Update(gLocationID, txtLocation.Text, gSiteID, True)
                    End If

                    ' This is reached only if the insert or update didn't throw, so a failed save
                    ' keeps the form open.
                    Me.Close()
                Else
                    MessageBox.Show("Select site...")
                End If

            End If
        Catch ex As Exception
            MessageBox.Show("Error Save\Exit " & ex.Message)
        End Try
    End Sub
#End Region
End Class
