Partial Friend NotInheritable Class clsDbxCompanies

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
