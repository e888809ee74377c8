Partial Friend NotInheritable Class clsDbxCompanies

    Private Shared Function BizScalar(ByVal strSQL As String, ByVal ParamArray aobjParams() As Object) As Object
        Using cnn As New SqlClient.SqlConnection(gConnectionString)
            Dim cmd As New SqlClient.SqlCommand(strSQL, cnn)
            For i As Integer = 0 To aobjParams.Length - 2 Step 2
                cmd.Parameters.AddWithValue(CStr(aobjParams(i)), aobjParams(i + 1))
            Next
            cnn.Open()
            BizScalar = cmd.ExecuteScalar()
            cnn.Close()
        End Using
        If BizScalar Is DBNull.Value Then BizScalar = Nothing
    End Function

    ''' <summary>
    ''' The ID of the company with this name and company type, or 0.
    ''' </summary>
    Friend Shared Function GetID(ByVal strCompanyName As String, ByVal lngCompanyTypeID As Long) As Long
        Dim objValue As Object = BizScalar("SELECT CompanyID FROM xCompanies WHERE (CompanyName = @CompanyName) AND (CompanyTypeID = @CompanyTypeID) ORDER BY CompanyID", _
            "@CompanyName", If(strCompanyName, ""), "@CompanyTypeID", lngCompanyTypeID)
        If objValue Is Nothing Then Return 0
        Return CLng(objValue)
    End Function

    ''' <summary>
    ''' The company's pricing level (see clsDbiItem.GetCost), or 0 when unknown or not set.
    ''' </summary>
    Friend Shared Function GetPriceLevel(ByVal lngCompanyID As Long) As Integer
        Dim objValue As Object = BizScalar("SELECT CompanyPricingLevel FROM xCompanies WHERE (CompanyID = @CompanyID)", "@CompanyID", lngCompanyID)
        If objValue Is Nothing Then Return 0
        Return CInt(objValue)
    End Function

End Class
