Partial Friend NotInheritable Class clsDbiJobContacts

    ''' <summary>
    ''' The JobContactsID of the job's contact of type guidJobContactTypeID. Guid.Empty when the job
    ''' has no contact of that type, which the job form takes as "insert a new one".
    ''' </summary>
    Friend Shared Function GetID(ByVal lngJobID As Long, ByVal guidJobContactTypeID As Guid) As Guid
        Dim objID As Object
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT JobContactsID FROM iJobContacts WHERE (JobID = @JobID) AND (JobContactTypeID = @JobContactTypeID)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                cmdSelect.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)
                objID = cmdSelect.ExecuteScalar()
            End Using
            cnConnection.Close()
        End Using
        If objID Is Nothing OrElse objID Is DBNull.Value Then Return Guid.Empty
        Return CType(objID, Guid)
    End Function

    ''' <summary>
    ''' Name and phone of the job's contact of type guidJobContactTypeID. Both come back "" when the
    ''' job has no such contact, so a value read for an earlier type is never carried over.
    ''' </summary>
    Friend Shared Sub GetDetails(ByVal lngJobID As Long, ByVal guidJobContactTypeID As Guid, ByRef strJobContactName As String, ByRef strJobContactPhone As String)
        strJobContactName = ""
        strJobContactPhone = ""
        Using cnConnection As New SqlClient.SqlConnection(gConnectionString)
            cnConnection.Open()
            Using cmdSelect As New SqlClient.SqlCommand("SELECT JobContactName, JobContactPhone FROM iJobContacts WHERE (JobID = @JobID) AND (JobContactTypeID = @JobContactTypeID)", cnConnection)
                cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
                cmdSelect.Parameters.AddWithValue("@JobContactTypeID", guidJobContactTypeID)
                Using rdrContact As SqlClient.SqlDataReader = cmdSelect.ExecuteReader()
                    If rdrContact.Read() Then
                        If rdrContact("JobContactName") IsNot DBNull.Value Then strJobContactName = CStr(rdrContact("JobContactName"))
                        If rdrContact("JobContactPhone") IsNot DBNull.Value Then strJobContactPhone = CStr(rdrContact("JobContactPhone"))
                    End If
                End Using
            End Using
            cnConnection.Close()
        End Using
    End Sub

End Class
