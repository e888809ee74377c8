Partial Friend NotInheritable Class clsDbiMYOBLogging

    ''' <summary>
    ''' The log entries of one type (e.g. "Purchase Order") dated from dtFrom to dtTo (whole
    ''' days), oldest first; an empty strCode takes every code, another only that code.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal strCode As String, ByVal dtFrom As Date, ByVal dtTo As Date, ByVal strType As String) As DataSet
        Dim ds As New DataSet
        Dim strSQL As String = "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], [MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError] " & _
            "FROM [iMYOBLogging] WHERE ([MYOBLoggingType] = @MYOBLoggingType) AND ([MYOBLoggingDate] >= @DateFrom) AND ([MYOBLoggingDate] < @DateTo)"
        If Not String.IsNullOrEmpty(strCode) Then strSQL &= " AND ([MYOBLoggingCode] = @MYOBLoggingCode)"
        Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Dim scCommand As New SqlClient.SqlCommand(strSQL & " ORDER BY [MYOBLoggingDate]", scConnection)
            scCommand.Parameters.AddWithValue("@MYOBLoggingType", strType)
            scCommand.Parameters.AddWithValue("@DateFrom", dtFrom.Date)
            scCommand.Parameters.AddWithValue("@DateTo", dtTo.Date.AddDays(1))
            scCommand.Parameters.AddWithValue("@MYOBLoggingCode", strCode)
            Dim sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
            sdaAdapter.Fill(ds, "iMYOBLogging")
        End Using
        Return ds
    End Function

End Class
