' Reads the single default location setting from the xDefaults table and turns it into a Long,
' falling back to 0 when the stored value is missing or not numeric.
Partial Friend NotInheritable Class clsDbxDefaults

    ''' <summary>
    ''' The default location (xDefaults key "Location"), or 0 when none is set.
    ''' </summary>
    Friend Shared Function GetLocation() As Long
        Dim objValue As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT DefaultValue FROM xDefaults WHERE (DefaultKey = @DefaultKey)", cnn)
            cmd.Parameters.AddWithValue("@DefaultKey", "Location")
            cnn.Open()
            objValue = cmd.ExecuteScalar()
            cnn.Close()
        End Using
        ' With no matching row, ExecuteScalar returns Nothing, and a DBNull or non-numeric text
        ' fails IsNumeric, so both give 0.
        If objValue Is Nothing OrElse Not IsNumeric(objValue) Then Return 0
        Return CLng(objValue)
    End Function

End Class
