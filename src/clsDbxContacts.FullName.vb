Partial Friend NotInheritable Class clsDbxContacts

    ''' <summary>
    ''' The contact's first and last name ("First Last"), or "" when the contact is unknown.
    ''' </summary>
    Friend Shared Function GetName(ByVal lngContactID As Long) As String
        GetName = ""
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT ContactFirstName, ContactLastName FROM xContacts WHERE (ContactID = @ContactID)", cnn)
            cmd.Parameters.AddWithValue("@ContactID", lngContactID)
            cnn.Open()
            Dim dr As SqlClient.SqlDataReader = cmd.ExecuteReader()
            If dr.Read() Then GetName = Trim(dr(0).ToString() & " " & dr(1).ToString())
            dr.Close()
            cnn.Close()
        End Using
    End Function

End Class
