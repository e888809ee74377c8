' Shows and edits the free-text note of one task row in iTask, found by the GUID given to the
' constructor. When the form loads, LoadNote reads that row's TaskNote into the text box. Save and
' Exit writes the box back through SaveNote before closing, while Exit closes without writing
' anything.
Imports system.Data.SqlClient

Public Class frmTaskNote
    Private m_guidTaskID As Guid

    Public Sub New(ByVal guidTaskID As Guid)

        ' This call is required by the designer.
        InitializeComponent()
        ' The ID has to be stored here, before the Load event fires, because both the read and the
        ' update filter on it.
        m_guidTaskID = guidTaskID

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub frmTaskNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtTaskNote.Text = LoadNote()
    End Sub

    Private Function LoadNote() As String
        'load an note associated with the selected task.
        Dim temp As String = ""
        Dim sqlquery As String

        sqlquery = "SELECT TaskNote " & _
         "FROM iTask " & _
         "WHERE (iTaskID = @iTaskID)"

        Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
            Dim command As New SqlCommand(sqlquery, connection)
            connection.Open()

            With command
                ' AddWithValue already sets the parameter's value, so the trailing assignment only
                ' sets the same GUID a second time.
                .Parameters.AddWithValue("@iTaskID", m_guidTaskID).Value = m_guidTaskID
            End With

            Dim reader As SqlDataReader
            reader = command.ExecuteReader()

            ' If no row matches, the loop never runs and an empty string is returned; a NULL note
            ' is skipped, so it also comes back empty.
            While reader.Read()
                If reader(0) Is System.DBNull.Value = False Then
                    temp = reader(0)
                End If
            End While

            reader.Close()

            connection.Close()
        End Using
        Return temp
    End Function

    Private Sub SaveNote()
        Dim sqlquery As String
        'save updated note here
        sqlquery = "UPDATE iTask " & _
                        "SET TaskNote = @TaskNote " & _
                        "WHERE (iTaskID = @iTaskID)"

        Using connection As New SqlConnection(ApplicationVariables.gConnectionString)
            connection.Open()

            Using command As New SqlCommand(sqlquery, connection)
                command.Parameters.AddWithValue("@iTaskID", m_guidTaskID)
                command.Parameters.AddWithValue("@TaskNote", txtTaskNote.Text)

                ' If no row has this ID, the UPDATE affects zero rows and the new note is silently
                ' dropped.
                command.ExecuteNonQuery()
            End Using
            connection.Close()
        End Using

    End Sub

    Private Sub btnSaveExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveExit.Click
        SaveNote()
        Me.Close()
    End Sub
End Class
