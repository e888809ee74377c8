Partial Friend NotInheritable Class clsDbiTempItem

    ''' <summary>
    ''' Empties iTempItem, the quantities picked for the kit being built.
    ''' </summary>
    Friend Shared Sub Delete()
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("DELETE FROM iTempItem", cnn)
            cnn.Open()
            cmd.ExecuteNonQuery()
            cnn.Close()
        End Using
    End Sub

End Class
