Partial Friend NotInheritable Class clsDbxConfigurations

    ''' <summary>
    ''' The value stored under a configuration key, or "" when the key is missing or empty.
    ''' </summary>
    Friend Shared Function GetValue(ByVal strKey As String) As String
        Dim objValue As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT ConfigurationValue FROM xConfigurations WHERE (ConfigurationKey = @ConfigurationKey)", cnn)
            cmd.Parameters.AddWithValue("@ConfigurationKey", strKey)
            cnn.Open()
            objValue = cmd.ExecuteScalar()
            cnn.Close()
        End Using
        If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return ""
        Return CStr(objValue)
    End Function

End Class
