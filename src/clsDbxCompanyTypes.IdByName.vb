' Looks up a company type's ID by name with a parameterized query, giving 0 when no row matches or
' the ID is null.
Partial Friend NotInheritable Class clsDbxCompanyTypes

    ''' <summary>
    ''' The ID of the company type with this name, or 0.
    ''' </summary>
    Friend Shared Function GetID(ByVal strCompanyTypeName As String) As Long
        Dim objValue As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            ' ExecuteScalar reads only the first row, so ORDER BY picks the lowest ID when several
            ' types share the name.
            Dim cmd As New SqlClient.SqlCommand("SELECT CompanyTypeID FROM xCompanyTypes WHERE (CompanyTypeName = @CompanyTypeName) ORDER BY CompanyTypeID", cnn)
            cmd.Parameters.AddWithValue("@CompanyTypeName", strCompanyTypeName)
            cnn.Open()
            objValue = cmd.ExecuteScalar()
            cnn.Close()
        End Using
        If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
        Return CLng(objValue)
    End Function

End Class
