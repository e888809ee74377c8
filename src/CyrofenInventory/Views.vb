' Each database view gets an empty dataset class and a data adapter, and the adapter's constructor
' hands DeklaritDataAdapter the view name and a filter expression. The dataset classes add nothing
' to DeklaritViewDataSet and take their names from the adapters they sit beside. Filter values
' appear as placeholders @p0, @p1 and so on, numbered in the order they occur in the expression.
' The expression is fixed in the constructor, so a caller changes only the values it supplies. The
' adapters fall into four kinds: unfiltered lists, searches that mix prefix tests with exact flag
' or key tests, lookups on one key, and lookups on two keys.
Namespace CyrofenInventory

    ' The views clsDatabaseFunctions and the forms fill: each names its filter columns. Text filters of
    ' searches match from the start (LIKE value%, so an empty value matches all); lookups by name,
    ' code or number match the whole value.

    Public Class vwUsersDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwUsersDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' There are three values: a user name prefix, a privilege description prefix and the
            ' active flag. The flag test has no wildcard, so one search returns only active users
            ' or only inactive ones. For example, ('j', 'Adm', True) becomes 'j%' and 'Adm%' and
            ' keeps active users whose names start with j and whose privilege starts with Adm.
            MyBase.New("vwUsers", "UserName LIKE @p0 + '%' AND PrivilegeDescription LIKE @p1 + '%' AND UserIsActive = @p2")
        End Sub
    End Class
    Public Class vwUserByUserIDDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwUserByUserIDDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The whole UserID must match, so no partial value reaches other users.
            MyBase.New("vwUserByUserID", "UserID = @p0")
        End Sub
    End Class
    Public Class vwUserByContactIDDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwUserByContactIDDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' This reaches the same user view from the contact side, matching the whole ContactID.
            MyBase.New("vwUserByContactID", "ContactID = @p0")
        End Sub
    End Class
    Public Class vwPrivilegesDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwPrivilegesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The expression is empty, so this adapter has no filter conditions and takes no
            ' placeholder values.
            MyBase.New("vwPrivileges", "")
        End Sub
    End Class
    Public Class vwCompaniesDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCompaniesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Five values: three prefixes (code, name, type name) followed by two exact flags.
            ' ('AC', 'Acme', 'Sup', True, True) keeps active companies of a shown type whose code,
            ' name and type name start with those letters. Because the type name is tested as a
            ' prefix here, 'Sup' also admits any other type name that starts with Sup.
            MyBase.New("vwCompanies", "CompanyCode LIKE @p0 + '%' AND CompanyName LIKE @p1 + '%' AND CompanyTypeName LIKE @p2 + '%' AND CompanyIsActive = @p3 AND CompanyTypeShow = @p4")
        End Sub
    End Class
    Public Class vwCompanyByCodeDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCompanyByCodeDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' CompanyCode must match in full, so 'AC' finds a company coded AC but not one coded
            ' ACM.
            MyBase.New("vwCompanyByCode", "CompanyCode = @p0")
        End Sub
    End Class
    Public Class vwCompanyByCompanyNameDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCompanyByCompanyNameDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("vwCompanyByCompanyName", "CompanyName = @p0")
        End Sub
    End Class
    Public Class vwCompanyByCompanyNameCompanyTypeDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCompanyByCompanyNameCompanyTypeDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Both values must match, so one company name recorded under two types is told apart
            ' by the type name in @p1.
            MyBase.New("vwCompanyByCompanyNameCompanyType", "CompanyName = @p0 AND CompanyTypeName = @p1")
        End Sub
    End Class
    Public Class vwMaintenanceCompanyDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwMaintenanceCompanyDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' There is no filter expression, so no placeholder values are passed.
            MyBase.New("vwMaintenanceCompany", "")
        End Sub
    End Class
    Public Class vwCompanyTypesDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCompanyTypesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("vwCompanyTypes", "")
        End Sub
    End Class
    Public Class vwCompanyTypeByNameDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCompanyTypeByNameDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' This is the exact counterpart of the CompanyTypeName prefix test in vwCompanies.
            MyBase.New("vwCompanyTypeByName", "CompanyTypeName = @p0")
        End Sub
    End Class
    Public Class vwAddressTypesDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwAddressTypesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Searches and lookups come in pairs, like this one and vwAddressTypeByName below. The
            ' search takes a prefix, so 'Post' finds 'Postal', while the lookup needs the full
            ' name 'Postal'.
            MyBase.New("vwAddressTypes", "AddressTypeName LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwAddressTypeByNameDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwAddressTypeByNameDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("vwAddressTypeByName", "AddressTypeName = @p0")
        End Sub
    End Class
    Public Class vwSuburbsDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwSuburbsDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' A suburb name prefix; vwSuburbByName below takes the whole name.
            MyBase.New("vwSuburbs", "SuburbName LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwSuburbByNameDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwSuburbByNameDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("vwSuburbByName", "SuburbName = @p0")
        End Sub
    End Class
    Public Class vwPostcodesDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwPostcodesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The postcode is tested as a text prefix: '30' becomes '30%', which would match both
            ' 3000 and 3053.
            MyBase.New("vwPostcodes", "PostcodeNumber LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwPostcodeByNumberDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwPostcodeByNumberDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The whole postcode must match, so '30' does not return 3000.
            MyBase.New("vwPostcodeByNumber", "PostcodeNumber = @p0")
        End Sub
    End Class
    Public Class vwStatesDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwStatesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' A state name prefix; vwStateByName below takes the whole name.
            MyBase.New("vwStates", "StateName LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwStateByNameDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwStateByNameDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("vwStateByName", "StateName = @p0")
        End Sub
    End Class
    Public Class vwCountriesDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCountriesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Both prefixes must hold together. ('A', 'Aus') would admit Australia (AU) and
            ' Austria (AT) but not Argentina.
            MyBase.New("vwCountries", "CountryCode LIKE @p0 + '%' AND CountryName LIKE @p1 + '%'")
        End Sub
    End Class
    Public Class vwCountryByNameDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCountryByNameDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Unlike the vwCountries search, the whole country name must match.
            MyBase.New("vwCountryByName", "CountryName = @p0")
        End Sub
    End Class
    Public Class vwAddressDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwAddressDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Lists the addresses of one company. CompanyID is the same key vwContacts uses as its
            ' last value.
            MyBase.New("vwAddress", "CompanyID = @p0")
        End Sub
    End Class
    Public Class vwSaluteDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwSaluteDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' No filter expression, so every fill reads the view without conditions.
            MyBase.New("vwSalute", "")
        End Sub
    End Class
    Public Class vwSaluteByNameDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwSaluteByNameDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The whole salutation name must match.
            MyBase.New("vwSaluteByName", "SalutationName = @p0")
        End Sub
    End Class
    Public Class vwDefaultsDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwDefaultsDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Each fill reads the rows for one DefaultKey, so reading several defaults takes one
            ' fill per key.
            MyBase.New("vwDefaults", "DefaultKey = @p0")
        End Sub
    End Class
    Public Class vwStatusDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwStatusDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' A status name prefix.
            MyBase.New("vwStatus", "StatusName LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwContactsDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwContactsDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Three name prefixes plus an exact CompanyID in @p3, so a contact search always stays
            ' within one company. ('', 'Sm', '', 12) is a poor example because the first value is
            ' empty; ('J', 'Sm', 'C', 12) keeps company 12's contacts whose code starts with J,
            ' first name with Sm and last name with C.
            MyBase.New("vwContacts", "ContactCode LIKE @p0 + '%' AND ContactFirstName LIKE @p1 + '%' AND ContactLastName LIKE @p2 + '%' AND CompanyID = @p3")
        End Sub
    End Class
    Public Class vwContactByContactIDDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwContactByContactIDDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The whole ContactID must match.
            MyBase.New("vwContactByContactID", "ContactID = @p0")
        End Sub
    End Class
    Public Class vwContactsCheckCodeDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwContactsCheckCodeDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' ContactCode is tested exactly here, unlike the prefix test in vwContacts, so 'C1'
            ' matches C1 but not C10.
            MyBase.New("vwContactsCheckCode", "ContactCode = @p0")
        End Sub
    End Class
    Public Class vwCustomerContactsDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwCustomerContactsDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Not tied to one CompanyID like vwContacts: it takes contacts from every company
            ' whose type name equals @p3 exactly, while the company name in @p2 is only a prefix.
            MyBase.New("vwCustomerContacts", "ContactFirstName LIKE @p0 + '%' AND ContactLastName LIKE @p1 + '%' AND CompanyName LIKE @p2 + '%' AND CompanyTypeName = @p3")
        End Sub
    End Class
    Public Class vwEmployeeFilterByNameDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwEmployeeFilterByNameDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Only two name prefixes, with no company or type condition.
            MyBase.New("vwEmployeeFilterByName", "ContactFirstName LIKE @p0 + '%' AND ContactLastName LIKE @p1 + '%'")
        End Sub
    End Class
    Public Class vwContactAttachmentDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwContactAttachmentDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The attachments of one contact, matched on the whole ContactID.
            MyBase.New("vwContactAttachment", "ContactID = @p0")
        End Sub
    End Class
    Public Class vwContactAttachmentTypeDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwContactAttachmentTypeDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' An attachment type description prefix.
            MyBase.New("vwContactAttachmentType", "AttachmentTypeDescription LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwDepartmentDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwDepartmentDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' No filter expression.
            MyBase.New("vwDepartment", "")
        End Sub
    End Class
    Public Class vwDepartmentByNameDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwDepartmentByNameDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The whole department name must match.
            MyBase.New("vwDepartmentByName", "DepartmentName = @p0")
        End Sub
    End Class
    Public Class vwLicensesDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwLicensesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Both the key and the value are prefixes, so ('A', 'X') needs a key starting with A
            ' and a value starting with X.
            MyBase.New("vwLicenses", "LicenseKey LIKE @p0 + '%' AND LicenseValue LIKE @p1 + '%'")
        End Sub
    End Class
    Public Class vwSiteDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwSiteDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' A site name prefix; vwSiteBySiteID below matches on the key.
            MyBase.New("vwSite", "SiteName LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwSiteBySiteIDDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwSiteBySiteIDDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("vwSiteBySiteID", "SiteID = @p0")
        End Sub
    End Class
    Public Class vwLocationDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwLocationDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' A location name prefix; vwLocationByLocationID below matches on the key.
            MyBase.New("vwLocation", "LocationName LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwLocationByLocationIDDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwLocationByLocationIDDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("vwLocationByLocationID", "LocationID = @p0")
        End Sub
    End Class
    Public Class vwInventoryNewPOItemByPONoDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwInventoryNewPOItemByPONoDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The whole NewPONo must match.
            MyBase.New("vwInventoryNewPOItemByPONo", "NewPONo = @p0")
        End Sub
    End Class
    Public Class vwInventoryNewJobItemByJobNoDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwInventoryNewJobItemByJobNoDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The whole NewJobNo must match.
            MyBase.New("vwInventoryNewJobItemByJobNo", "NewJobNo = @p0")
        End Sub
    End Class
    Public Class vwJobItemByJobIDDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwJobItemByJobIDDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Every item of one job.
            MyBase.New("vwJobItemByJobID", "JobID = @p0")
        End Sub
    End Class
    Public Class vwJobItemByJobIDAndItemIDDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwJobItemByJobIDAndItemIDDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Both keys must match, narrowing vwJobItemByJobID to one item within the job.
            MyBase.New("vwJobItemByJobIDAndItemID", "JobID = @p0 AND ItemID = @p1")
        End Sub
    End Class
    Public Class vwJobItemByJobItemIDDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwJobItemByJobItemIDDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' A lookup on the job item's own key rather than on the job and item pair.
            MyBase.New("vwJobItemByJobItemID", "JobItemID = @p0")
        End Sub
    End Class
    Public Class vwTransferDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwTransferDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' No filter expression.
            MyBase.New("vwTransfer", "")
        End Sub
    End Class
    Public Class vwTransferByInventoryItemTrackingIDDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwTransferByInventoryItemTrackingIDDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The whole InventoryItemTrackingID must match.
            MyBase.New("vwTransferByInventoryItemTrackingID", "InventoryItemTrackingID = @p0")
        End Sub
    End Class
    Public Class vwAssemblyKitItemByAssemblyKitIDItemIDDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwAssemblyKitItemByAssemblyKitIDItemIDDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Both keys must match, so only one item of one assembly kit is selected.
            MyBase.New("vwAssemblyKitItemByAssemblyKitIDItemID", "AssemblyKitID = @p0 AND ItemID = @p1")
        End Sub
    End Class
    Public Class vwPreBuiltTransferDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwPreBuiltTransferDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' No filter expression, like the two temp inventory adapters below.
            MyBase.New("vwPreBuiltTransfer", "")
        End Sub
    End Class
    Public Class vwTempInventoryDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwTempInventoryDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("vwTempInventory", "")
        End Sub
    End Class
    Public Class vwTempInventoryItemTrackingDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwTempInventoryItemTrackingDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("vwTempInventoryItemTracking", "")
        End Sub
    End Class
    Public Class vwSaleOrderItemBySaleOrderIDDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwSaleOrderItemBySaleOrderIDDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Every item of one sale order.
            MyBase.New("vwSaleOrderItemBySaleOrderID", "SaleOrderID = @p0")
        End Sub
    End Class
    Public Class vwReportItemDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwReportItemDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Seven values: six prefixes (item no, category, type, alt no, description, category
            ' no) followed by an exact ItemIsInactive in @p6. Unlike UserIsActive and
            ' CompanyIsActive, True here selects inactive items, so a list of live items passes
            ' False.
            MyBase.New("vwReportItem", "ItemNo LIKE @p0 + '%' AND CategoryDescription LIKE @p1 + '%' AND ItemType LIKE @p2 + '%' AND ItemAltNo LIKE @p3 + '%' AND ItemDescription LIKE @p4 + '%' AND ItemCategoryNo LIKE @p5 + '%' AND ItemIsInactive = @p6")
        End Sub
    End Class
    Public Class vwReportInventoryDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwReportInventoryDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Neither key has a wildcard, so each fill covers exactly one site and one location
            ' together.
            MyBase.New("vwReportInventory", "SiteID = @p0 AND LocationID = @p1")
        End Sub
    End Class
    Public Class vwReportPurchaseOrderDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwReportPurchaseOrderDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' The whole PurchaseOrderID must match.
            MyBase.New("vwReportPurchaseOrder", "PurchaseOrderID = @p0")
        End Sub
    End Class
    Public Class vwReportCustomersDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwReportCustomersDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' A company name prefix.
            MyBase.New("vwReportCustomers", "CompanyName LIKE @p0 + '%'")
        End Sub
    End Class
    Public Class vwReportsEmployeeDataSet : Inherits DeklaritViewDataSet : End Class
    Public Class vwReportsEmployeeDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' A department code prefix.
            MyBase.New("vwReportsEmployee", "DepartmentCode LIKE @p0 + '%'")
        End Sub
    End Class

End Namespace
