Partial Friend NotInheritable Class clsDbiInvoice

    ''' <summary>
    ''' The amount invoiced so far for a job (all its invoice lines); 0 when none.
    ''' </summary>
    Friend Shared Function GetInvoicedAmount(ByVal lngJobID As Long) As Decimal
        Dim objValue As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT SUM(InvoiceAmount) FROM iInvoice WHERE (JobID = @JobID)", cnn)
            cmd.Parameters.AddWithValue("@JobID", lngJobID)
            cnn.Open()
            objValue = cmd.ExecuteScalar()
            cnn.Close()
        End Using
        If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
        Return CDec(objValue)
    End Function

End Class
