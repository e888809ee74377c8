Partial Friend NotInheritable Class clsDbiReturnItem

    ''' <summary>
    ''' The returns of a serial number for its history: Date, Name (the contact who returned it),
    ''' Quantity. cnn must be open; it is left open.
    ''' </summary>
    Friend Shared Function GetDataSetBySerialNumber(ByVal cnn As SqlClient.SqlConnection, ByVal strSerialNumber As String) As DataSet
        Dim ds As New DataSet
        Dim cmd As New SqlClient.SqlCommand("SELECT iReturnItem.ReturnDate AS [Date], " & _
            "ISNULL(xContacts.ContactFirstName, '') + ' ' + ISNULL(xContacts.ContactLastName, '') AS [Name], iReturnItem.ReturnQty AS Quantity " & _
            "FROM iReturnItem LEFT OUTER JOIN xContacts ON iReturnItem.ContactID = xContacts.ContactID " & _
            "WHERE (iReturnItem.SerialNumber = @SerialNumber) ORDER BY iReturnItem.ReturnDate", cnn)
        cmd.Parameters.AddWithValue("@SerialNumber", strSerialNumber)
        Dim da As New SqlClient.SqlDataAdapter(cmd)
        da.Fill(ds, "iReturnItem")
        Return ds
    End Function

End Class
