Partial Friend NotInheritable Class clsDbiTaskPriority

    ''' <summary>
    ''' The priorities of iTaskPriority. Each name is the TaskPriorityDescription of its row.
    ''' </summary>
    Friend Enum Priority
        High
        Medium
        Low
    End Enum

    ''' <summary>
    ''' The iTaskPriorityID of the priority named by enmPriority. Guid.Empty when iTaskPriority has
    ''' no row with that description.
    ''' </summary>
    Friend Shared Function GetID(ByVal enmPriority As Priority) As Guid
        Dim objID As Object
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT iTaskPriorityID FROM iTaskPriority WHERE (TaskPriorityDescription = @TaskPriorityDescription)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@TaskPriorityDescription", enmPriority.ToString())
                objID = cmdSelect.ExecuteScalar()
            End Using
            cnConnection.Close()
        End Using
        If objID Is Nothing OrElse objID Is DBNull.Value Then Return Guid.Empty
        Return CType(objID, Guid)
    End Function

End Class
