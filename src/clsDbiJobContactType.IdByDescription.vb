' Looks up a job contact type's Guid from its description with one parameterized scalar query on a
' connection that lives only for the call.
Partial Friend NotInheritable Class clsDbiJobContactType

    ''' <summary>
    ''' The JobContactTypeID whose description is strJobContactTypeDescription ("Builder",
    ''' "Foreman" ...). Guid.Empty when no contact type has that description.
    ''' </summary>
    Friend Shared Function GetID(ByVal strJobContactTypeDescription As String) As Guid
        Dim objID As Object
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT JobContactTypeID FROM iJobContactType WHERE (JobContactTypeDescription = @JobContactTypeDescription)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobContactTypeDescription", strJobContactTypeDescription)
                ' ExecuteScalar returns the first column of the first row. With no ORDER BY,
                ' duplicate descriptions have no defined winner.
                objID = cmdSelect.ExecuteScalar()
            End Using
            cnConnection.Close()
        End Using
        ' Nothing means no row matched, and DBNull means the matched row held NULL.
        If objID Is Nothing OrElse objID Is DBNull.Value Then Return Guid.Empty
        Return CType(objID, Guid)
    End Function

End Class
