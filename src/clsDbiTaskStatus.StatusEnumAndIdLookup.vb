Partial Friend NotInheritable Class clsDbiTaskStatus

    ''' <summary>
    ''' The statuses the program sets by itself. Each name is the TaskStatusDescription of its row
    ''' in iTaskStatus.
    ''' </summary>
    Friend Enum Status
        Active
        Complete
    End Enum

    ''' <summary>
    ''' The iTaskStatusID of one of the program's own statuses, looked up by its name.
    ''' </summary>
    Friend Shared Function GetID(ByVal enmStatus As Status) As Guid
        Return GetID(enmStatus.ToString())
    End Function

    ''' <summary>
    ''' The iTaskStatusID whose description is strTaskStatusDescription. Guid.Empty when no status
    ''' has that description.
    ''' </summary>
    Friend Shared Function GetID(ByVal strTaskStatusDescription As String) As Guid
        Dim objID As Object
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT iTaskStatusID FROM iTaskStatus WHERE (TaskStatusDescription = @TaskStatusDescription)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@TaskStatusDescription", strTaskStatusDescription)
                objID = cmdSelect.ExecuteScalar()
            End Using
            cnConnection.Close()
        End Using
        If objID Is Nothing OrElse objID Is DBNull.Value Then Return Guid.Empty
        Return CType(objID, Guid)
    End Function

End Class
