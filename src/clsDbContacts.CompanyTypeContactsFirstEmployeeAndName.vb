Partial Friend NotInheritable Class clsDbContacts

    ' Contacts of the companies of a company type ("Employee": the staff), by xCompanyTypes name.
    Private Const ContactsOfType As String = "FROM xContacts INNER JOIN xCompanies ON xContacts.CompanyID = xCompanies.CompanyID " & _
        "INNER JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID WHERE (xCompanyTypes.CompanyTypeName = @CompanyTypeName) "

    ''' <summary>
    ''' The contacts (active or not, as asked) of the companies of a company type, by last name:
    ''' ContactID, ContactCode, ContactFirstName, ContactLastName, ContactPosition, CompanyName.
    ''' </summary>
    Friend Shared Function ContactByCompanyTypeGetDataset(ByVal strCompanyTypeName As String, ByVal blnIsActive As Boolean) As DataSet
        Dim ds As New DataSet
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT xContacts.ContactID, xContacts.ContactCode, xContacts.ContactFirstName, xContacts.ContactLastName, " & _
                "xContacts.ContactPosition, xCompanies.CompanyName " & ContactsOfType & "AND (ISNULL(xContacts.ContactIsActive, 0) = @ContactIsActive) " & _
                "ORDER BY xContacts.ContactLastName, xContacts.ContactFirstName", cnn)
            cmd.Parameters.AddWithValue("@CompanyTypeName", strCompanyTypeName)
            cmd.Parameters.AddWithValue("@ContactIsActive", blnIsActive)
            cnn.Open()
            Dim da As New SqlClient.SqlDataAdapter(cmd)
            da.Fill(ds, "xContacts")
            cnn.Close()
        End Using
        Return ds
    End Function

    ''' <summary>
    ''' The first (lowest ID) active employee contact, or 0 when there is none.
    ''' </summary>
    Friend Shared Function GetFirstEmployeeID() As Long
        Dim objValue As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand("SELECT xContacts.ContactID " & ContactsOfType & "AND (xContacts.ContactIsActive = 1) ORDER BY xContacts.ContactID", cnn)
            cmd.Parameters.AddWithValue("@CompanyTypeName", "Employee")
            cnn.Open()
            objValue = cmd.ExecuteScalar()
            cnn.Close()
        End Using
        If objValue Is Nothing OrElse objValue Is DBNull.Value Then Return 0
        Return CLng(objValue)
    End Function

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
