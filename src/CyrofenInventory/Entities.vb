' Defines the x* tables, from configuration and users through contacts, departments and
' attachments. Each has a DataSet that creates its table as it is built, a table whose Add…Row
' method passes AddRowOf a fixed column list, and an adapter given the table name, a one-parameter
' filter and a key on the same column. Most keys are numeric ID columns, but xConfigurations,
' xLicenses and xLicenseServer are keyed by a string Key column. The two attachment regions use
' xContactAttachment… classes for the tables xAttachment and xAttachmentType. Every table but
' xStatus has a typed row whose properties convert with CStr, CLng, CInt, CBool or CType on read
' and write through SetField.
Namespace CyrofenInventory

    ' The entities of clsDatabaseFunctions: for each table or view, its DataSet and adapter (the
    ' filter columns Fill takes and the keys Update finds a row by), and for the tables whose rows
    ' the callers add or change, the typed table and row with the columns they use.
    ' The x* tables (configuration, users, companies, contacts, addresses, defaults).

#Region " xConfigurations "
    ''' <summary>
    ''' The xConfigurations table is added in the field initializer, which VB runs after the base
    ''' constructor, so the typed field is set before any caller uses the DataSet.
    ''' </summary>
    Public Class xConfigurationsDataSet : Inherits DeklaritDataSet
        Public ReadOnly xConfigurations As xConfigurationsDataTable = AddTable(New xConfigurationsDataTable)
    End Class
    Public Class xConfigurationsDataTable : Inherits DeklaritDataTable(Of xConfigurationsRow)
        Public Sub New()
            MyBase.New("xConfigurations")
        End Sub
        ''' <summary>
        ''' ConfigurationKey is the adapter's key and is set only through this method;
        ''' xConfigurationsRow has no property for it, so the typed row can change a setting's value
        ''' and PC but not its key.
        ''' </summary>
        Public Function AddxConfigurationsRow(ByVal ParamArray values() As Object) As xConfigurationsRow
            Return AddRowOf("ConfigurationKey,ConfigurationValue,ConfigurationPC", values)
        End Function
    End Class
    Public Class xConfigurationsRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property ConfigurationValue() As String
            Get
                ' CStr on a DBNull raises InvalidCastException, so reading an unset
                ' ConfigurationValue throws instead of returning an empty string.
                Return CStr(Me("ConfigurationValue"))
            End Get
            Set(ByVal value As String)
                SetField("ConfigurationValue", value)
            End Set
        End Property
        ''' <summary>
        ''' ConfigurationPC is stored beside the value but is not part of the adapter's key, so rows
        ''' are told apart by ConfigurationKey alone.
        ''' </summary>
        Public Property ConfigurationPC() As String
            Get
                Return CStr(Me("ConfigurationPC"))
            End Get
            Set(ByVal value As String)
                SetField("ConfigurationPC", value)
            End Set
        End Property
    End Class
    Public Class xConfigurationsDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Filter and key are the string column ConfigurationKey, not a numeric ID, so @p0
            ' carries key text and Update finds the row by that text.
            MyBase.New("xConfigurations", "ConfigurationKey = @p0", "ConfigurationKey")
        End Sub
    End Class
#End Region
#Region " xUsers "
    Public Class xUsersDataSet : Inherits DeklaritDataSet
        Public ReadOnly xUsers As xUsersDataTable = AddTable(New xUsersDataTable)
    End Class
    Public Class xUsersDataTable : Inherits DeklaritDataTable(Of xUsersRow)
        Public Sub New()
            MyBase.New("xUsers")
        End Sub
        Public Function AddxUsersRow(ByVal ParamArray values() As Object) As xUsersRow
            ' Five values in order: user name, password, active flag, PrivilegeID and ContactID.
            ' ContactID has no property on xUsersRow, so a user's contact is set here and not
            ' through the typed row.
            Return AddRowOf("UserName,UserPassword,UserIsActive,PrivilegeID,ContactID", values)
        End Function
    End Class
    Public Class xUsersRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property UserName() As String
            Get
                Return CStr(Me("UserName"))
            End Get
            Set(ByVal value As String)
                SetField("UserName", value)
            End Set
        End Property
        Public Property UserPassword() As String
            Get
                Return CStr(Me("UserPassword"))
            End Get
            Set(ByVal value As String)
                SetField("UserPassword", value)
            End Set
        End Property
        Public Property UserIsActive() As Boolean
            Get
                ' CBool turns a numeric value into a Boolean, so a stored 1 reads as True and 0 as
                ' False; DBNull or text that is neither a Boolean nor a number raises
                ' InvalidCastException.
                Return CBool(Me("UserIsActive"))
            End Get
            Set(ByVal value As Boolean)
                SetField("UserIsActive", value)
            End Set
        End Property
        Public Property PrivilegeID() As Long
            Get
                ' Read with CLng; the value refers to the column of the same name that
                ' xPrivilegesDataAdapter keys on.
                Return CLng(Me("PrivilegeID"))
            End Get
            Set(ByVal value As Long)
                SetField("PrivilegeID", value)
            End Set
        End Property
    End Class
    Public Class xUsersDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Keyed on UserID, which AddxUsersRow leaves out of its list.
            MyBase.New("xUsers", "UserID = @p0", "UserID")
        End Sub
    End Class
#End Region
#Region " xPrivileges "
    Public Class xPrivilegesDataSet : Inherits DeklaritDataSet
        Public ReadOnly xPrivileges As xPrivilegesDataTable = AddTable(New xPrivilegesDataTable)
    End Class
    Public Class xPrivilegesDataTable : Inherits DeklaritDataTable(Of xPrivilegesRow)
        Public Sub New()
            MyBase.New("xPrivileges")
        End Sub
        Public Function AddxPrivilegesRow(ByVal ParamArray values() As Object) As xPrivilegesRow
            ' The level comes before the description; PrivilegeID, the key, is not passed.
            Return AddRowOf("PrivilegeLevel,PrivilegeDescription", values)
        End Function
    End Class
    Public Class xPrivilegesRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property PrivilegeLevel() As Integer
            Get
                ' CInt rounds a fractional level half to even, so 1.5 reads as 2 and 2.5 also as
                ' 2; a value beyond Int32 raises OverflowException.
                Return CInt(Me("PrivilegeLevel"))
            End Get
            Set(ByVal value As Integer)
                SetField("PrivilegeLevel", value)
            End Set
        End Property
        Public Property PrivilegeDescription() As String
            Get
                Return CStr(Me("PrivilegeDescription"))
            End Get
            Set(ByVal value As String)
                SetField("PrivilegeDescription", value)
            End Set
        End Property
    End Class
    Public Class xPrivilegesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("xPrivileges", "PrivilegeID = @p0", "PrivilegeID")
        End Sub
    End Class
#End Region
#Region " xCompanies "
    Public Class xCompaniesDataSet : Inherits DeklaritDataSet
        Public ReadOnly xCompanies As xCompaniesDataTable = AddTable(New xCompaniesDataTable)
    End Class
    Public Class xCompaniesDataTable : Inherits DeklaritDataTable(Of xCompaniesRow)
        Public Sub New()
            MyBase.New("xCompanies")
        End Sub
        Public Function AddxCompaniesRow(ByVal ParamArray values() As Object) As xCompaniesRow
            ' Eight values, with CompanyDate fourth. CompanyDate has no property on xCompaniesRow,
            ' so the typed row cannot change it after the company is added.
            Return AddRowOf("CompanyCode,CompanyName,CompanyABN,CompanyDate,CompanyIsActive,CompanyNote,CompanyTypeID,CompanyWebsite", values)
        End Function
    End Class
    Public Class xCompaniesRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property CompanyCode() As String
            Get
                Return CStr(Me("CompanyCode"))
            End Get
            Set(ByVal value As String)
                SetField("CompanyCode", value)
            End Set
        End Property
        Public Property CompanyName() As String
            Get
                Return CStr(Me("CompanyName"))
            End Get
            Set(ByVal value As String)
                SetField("CompanyName", value)
            End Set
        End Property
        ''' <summary>
        ''' Typed as String, so when the column holds text the number comes back exactly as stored,
        ''' spaces and leading zeros included.
        ''' </summary>
        Public Property CompanyABN() As String
            Get
                Return CStr(Me("CompanyABN"))
            End Get
            Set(ByVal value As String)
                SetField("CompanyABN", value)
            End Set
        End Property
        Public Property CompanyIsActive() As Boolean
            Get
                ' Same CBool reading as UserIsActive: 1 reads True, 0 reads False.
                Return CBool(Me("CompanyIsActive"))
            End Get
            Set(ByVal value As Boolean)
                SetField("CompanyIsActive", value)
            End Set
        End Property
        Public Property CompanyNote() As String
            Get
                Return CStr(Me("CompanyNote"))
            End Get
            Set(ByVal value As String)
                SetField("CompanyNote", value)
            End Set
        End Property
        Public Property CompanyTypeID() As Long
            Get
                ' Refers to the CompanyTypeID key column of xCompanyTypes.
                Return CLng(Me("CompanyTypeID"))
            End Get
            Set(ByVal value As Long)
                SetField("CompanyTypeID", value)
            End Set
        End Property
        Public Property CompanyWebsite() As String
            Get
                Return CStr(Me("CompanyWebsite"))
            End Get
            Set(ByVal value As String)
                SetField("CompanyWebsite", value)
            End Set
        End Property
    End Class
    Public Class xCompaniesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' CompanyID is this table's key and is also the column xAddresses and xContacts pass
            ' to name a company.
            MyBase.New("xCompanies", "CompanyID = @p0", "CompanyID")
        End Sub
    End Class
#End Region
#Region " xCompanyTypes "
    Public Class xCompanyTypesDataSet : Inherits DeklaritDataSet
        Public ReadOnly xCompanyTypes As xCompanyTypesDataTable = AddTable(New xCompanyTypesDataTable)
    End Class
    Public Class xCompanyTypesDataTable : Inherits DeklaritDataTable(Of xCompanyTypesRow)
        Public Sub New()
            MyBase.New("xCompanyTypes")
        End Sub
        Public Function AddxCompanyTypesRow(ByVal ParamArray values() As Object) As xCompanyTypesRow
            ' CompanyTypeShow goes in second but has no property on the row; only CompanyTypeName
            ' can be changed through the typed row.
            Return AddRowOf("CompanyTypeName,CompanyTypeShow", values)
        End Function
    End Class
    Public Class xCompanyTypesRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property CompanyTypeName() As String
            Get
                Return CStr(Me("CompanyTypeName"))
            End Get
            Set(ByVal value As String)
                SetField("CompanyTypeName", value)
            End Set
        End Property
    End Class
    Public Class xCompanyTypesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("xCompanyTypes", "CompanyTypeID = @p0", "CompanyTypeID")
        End Sub
    End Class
#End Region
#Region " xAddressTypes "
    Public Class xAddressTypesDataSet : Inherits DeklaritDataSet
        Public ReadOnly xAddressTypes As xAddressTypesDataTable = AddTable(New xAddressTypesDataTable)
    End Class
    Public Class xAddressTypesDataTable : Inherits DeklaritDataTable(Of xAddressTypesRow)
        Public Sub New()
            MyBase.New("xAddressTypes")
        End Sub
        Public Function AddxAddressTypesRow(ByVal ParamArray values() As Object) As xAddressTypesRow
            ' As with company types, AddressTypeShow is set only when adding; the row exposes the
            ' name alone.
            Return AddRowOf("AddressTypeName,AddressTypeShow", values)
        End Function
    End Class
    Public Class xAddressTypesRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property AddressTypeName() As String
            Get
                Return CStr(Me("AddressTypeName"))
            End Get
            Set(ByVal value As String)
                SetField("AddressTypeName", value)
            End Set
        End Property
    End Class
    Public Class xAddressTypesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' AddressTypeID here is the value xAddressesRow.AddressTypeID refers to.
            MyBase.New("xAddressTypes", "AddressTypeID = @p0", "AddressTypeID")
        End Sub
    End Class
#End Region
#Region " xSuburbs "
    Public Class xSuburbsDataSet : Inherits DeklaritDataSet
        Public ReadOnly xSuburbs As xSuburbsDataTable = AddTable(New xSuburbsDataTable)
    End Class
    Public Class xSuburbsDataTable : Inherits DeklaritDataTable(Of xSuburbsRow)
        Public Sub New()
            MyBase.New("xSuburbs")
        End Sub
        Public Function AddxSuburbsRow(ByVal ParamArray values() As Object) As xSuburbsRow
            ' A suburb row carries only its name. An address combines it with a state and postcode
            ' through separate SuburbID, StateID and PostcodeID values.
            Return AddRowOf("SuburbName", values)
        End Function
    End Class
    Public Class xSuburbsRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property SuburbName() As String
            Get
                Return CStr(Me("SuburbName"))
            End Get
            Set(ByVal value As String)
                SetField("SuburbName", value)
            End Set
        End Property
    End Class
    Public Class xSuburbsDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("xSuburbs", "SuburbID = @p0", "SuburbID")
        End Sub
    End Class
#End Region
#Region " xPostcodes "
    Public Class xPostcodesDataSet : Inherits DeklaritDataSet
        Public ReadOnly xPostcodes As xPostcodesDataTable = AddTable(New xPostcodesDataTable)
    End Class
    Public Class xPostcodesDataTable : Inherits DeklaritDataTable(Of xPostcodesRow)
        Public Sub New()
            MyBase.New("xPostcodes")
        End Sub
        Public Function AddxPostcodesRow(ByVal ParamArray values() As Object) As xPostcodesRow
            ' A single value per row; PostcodeID, the key, is not among the columns passed.
            Return AddRowOf("PostcodeNumber", values)
        End Function
    End Class
    Public Class xPostcodesRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property PostcodeNumber() As String
            Get
                ' Returned as String, so a postcode such as 0800 stored as text keeps its leading
                ' zero instead of becoming 800.
                Return CStr(Me("PostcodeNumber"))
            End Get
            Set(ByVal value As String)
                SetField("PostcodeNumber", value)
            End Set
        End Property
    End Class
    Public Class xPostcodesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("xPostcodes", "PostcodeID = @p0", "PostcodeID")
        End Sub
    End Class
#End Region
#Region " xStates "
    Public Class xStatesDataSet : Inherits DeklaritDataSet
        Public ReadOnly xStates As xStatesDataTable = AddTable(New xStatesDataTable)
    End Class
    Public Class xStatesDataTable : Inherits DeklaritDataTable(Of xStatesRow)
        Public Sub New()
            MyBase.New("xStates")
        End Sub
        Public Function AddxStatesRow(ByVal ParamArray values() As Object) As xStatesRow
            ' Only the name is passed; StateID is the adapter's key.
            Return AddRowOf("StateName", values)
        End Function
    End Class
    Public Class xStatesRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property StateName() As String
            Get
                Return CStr(Me("StateName"))
            End Get
            Set(ByVal value As String)
                SetField("StateName", value)
            End Set
        End Property
    End Class
    Public Class xStatesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("xStates", "StateID = @p0", "StateID")
        End Sub
    End Class
#End Region
#Region " xCountries "
    Public Class xCountriesDataSet : Inherits DeklaritDataSet
        Public ReadOnly xCountries As xCountriesDataTable = AddTable(New xCountriesDataTable)
    End Class
    Public Class xCountriesDataTable : Inherits DeklaritDataTable(Of xCountriesRow)
        Public Sub New()
            MyBase.New("xCountries")
        End Sub
        Public Function AddxCountriesRow(ByVal ParamArray values() As Object) As xCountriesRow
            ' Code before name; both are settable on the row, while the adapter finds the row by
            ' CountryID.
            Return AddRowOf("CountryCode,CountryName", values)
        End Function
    End Class
    Public Class xCountriesRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property CountryCode() As String
            Get
                Return CStr(Me("CountryCode"))
            End Get
            Set(ByVal value As String)
                SetField("CountryCode", value)
            End Set
        End Property
        Public Property CountryName() As String
            Get
                Return CStr(Me("CountryName"))
            End Get
            Set(ByVal value As String)
                SetField("CountryName", value)
            End Set
        End Property
    End Class
    Public Class xCountriesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("xCountries", "CountryID = @p0", "CountryID")
        End Sub
    End Class
#End Region
#Region " xAddresses "
    Public Class xAddressesDataSet : Inherits DeklaritDataSet
        Public ReadOnly xAddresses As xAddressesDataTable = AddTable(New xAddressesDataTable)
    End Class
    Public Class xAddressesDataTable : Inherits DeklaritDataTable(Of xAddressesRow)
        Public Sub New()
            MyBase.New("xAddresses")
        End Sub
        Public Function AddxAddressesRow(ByVal ParamArray values() As Object) As xAddressesRow
            ' Eight values: two text lines, then six IDs in the order AddressTypeID, SuburbID,
            ' StateID, PostcodeID, CountryID, CompanyID. Every value is Object, so two IDs passed
            ' out of order still compile.
            Return AddRowOf("AddressLine1,AddressLine2,AddressTypeID,SuburbID,StateID,PostcodeID,CountryID,CompanyID", values)
        End Function
    End Class
    Public Class xAddressesRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property AddressLine1() As String
            Get
                Return CStr(Me("AddressLine1"))
            End Get
            Set(ByVal value As String)
                SetField("AddressLine1", value)
            End Set
        End Property
        Public Property AddressLine2() As String
            Get
                Return CStr(Me("AddressLine2"))
            End Get
            Set(ByVal value As String)
                SetField("AddressLine2", value)
            End Set
        End Property
        Public Property AddressTypeID() As Long
            Get
                ' Each ID property here reads through CLng, so an integer value converts without
                ' loss and DBNull or a non-numeric value raises InvalidCastException.
                Return CLng(Me("AddressTypeID"))
            End Get
            Set(ByVal value As Long)
                SetField("AddressTypeID", value)
            End Set
        End Property
        Public Property SuburbID() As Long
            Get
                Return CLng(Me("SuburbID"))
            End Get
            Set(ByVal value As Long)
                SetField("SuburbID", value)
            End Set
        End Property
        Public Property StateID() As Long
            Get
                Return CLng(Me("StateID"))
            End Get
            Set(ByVal value As Long)
                SetField("StateID", value)
            End Set
        End Property
        Public Property PostcodeID() As Long
            Get
                Return CLng(Me("PostcodeID"))
            End Get
            Set(ByVal value As Long)
                SetField("PostcodeID", value)
            End Set
        End Property
        Public Property CountryID() As Long
            Get
                Return CLng(Me("CountryID"))
            End Get
            Set(ByVal value As Long)
                SetField("CountryID", value)
            End Set
        End Property
        Public Property CompanyID() As Long
            Get
                ' CompanyID ties the address to an xCompanies row. Because it is settable, setting
                ' this one value before Update changes which company the address belongs to.
                Return CLng(Me("CompanyID"))
            End Get
            Set(ByVal value As Long)
                SetField("CompanyID", value)
            End Set
        End Property
    End Class
    Public Class xAddressesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Update finds an address by AddressID, which AddxAddressesRow does not set.
            MyBase.New("xAddresses", "AddressID = @p0", "AddressID")
        End Sub
    End Class
#End Region
#Region " xSalutation "
    Public Class xSalutationDataSet : Inherits DeklaritDataSet
        Public ReadOnly xSalutation As xSalutationDataTable = AddTable(New xSalutationDataTable)
    End Class
    Public Class xSalutationDataTable : Inherits DeklaritDataTable(Of xSalutationRow)
        Public Sub New()
            MyBase.New("xSalutation")
        End Sub
        Public Function AddxSalutationRow(ByVal ParamArray values() As Object) As xSalutationRow
            ' One value per row; SalutationID is the key that xContactsRow.SalutationID refers to.
            Return AddRowOf("SalutationName", values)
        End Function
    End Class
    Public Class xSalutationRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property SalutationName() As String
            Get
                Return CStr(Me("SalutationName"))
            End Get
            Set(ByVal value As String)
                SetField("SalutationName", value)
            End Set
        End Property
    End Class
    Public Class xSalutationDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("xSalutation", "SalutationID = @p0", "SalutationID")
        End Sub
    End Class
#End Region
#Region " xDefaults "
    Public Class xDefaultsDataSet : Inherits DeklaritDataSet
        Public ReadOnly xDefaults As xDefaultsDataTable = AddTable(New xDefaultsDataTable)
    End Class
    Public Class xDefaultsDataTable : Inherits DeklaritDataTable(Of xDefaultsRow)
        Public Sub New()
            MyBase.New("xDefaults")
        End Sub
        Public Function AddxDefaultsRow(ByVal ParamArray values() As Object) As xDefaultsRow
            ' DefaultKey goes first and DefaultValue second.
            Return AddRowOf("DefaultKey,DefaultValue", values)
        End Function
    End Class
    Public Class xDefaultsRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property DefaultKey() As String
            Get
                Return CStr(Me("DefaultKey"))
            End Get
            Set(ByVal value As String)
                ' DefaultKey is settable even though the adapter keys on DefaultID, so changing it
                ' renames the key text of the row Update finds by DefaultID.
                SetField("DefaultKey", value)
            End Set
        End Property
        Public Property DefaultValue() As String
            Get
                Return CStr(Me("DefaultValue"))
            End Get
            Set(ByVal value As String)
                SetField("DefaultValue", value)
            End Set
        End Property
    End Class
    Public Class xDefaultsDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Keyed by the numeric DefaultID, unlike xConfigurations, which is keyed by its Key
            ' column.
            MyBase.New("xDefaults", "DefaultID = @p0", "DefaultID")
        End Sub
    End Class
#End Region
#Region " xStatus "
    Public Class xStatusDataSet : Inherits DeklaritDataSet
        Public ReadOnly xStatus As xStatusDataTable = AddTable(New xStatusDataTable)
    End Class
    ''' <summary>
    ''' xStatus has no typed row, so StatusName is reached through the row indexer by name.
    ''' </summary>
    Public Class xStatusDataTable : Inherits DeklaritDataTable(Of DeklaritRow)
        Public Sub New()
            MyBase.New("xStatus")
        End Sub
        Public Function AddxStatusRow(ByVal ParamArray values() As Object) As DeklaritRow
            ' A single value, StatusName; StatusID is the key and is not passed.
            Return AddRowOf("StatusName", values)
        End Function
    End Class
    Public Class xStatusDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            MyBase.New("xStatus", "StatusID = @p0", "StatusID")
        End Sub
    End Class
#End Region
#Region " xContacts "
    Public Class xContactsDataSet : Inherits DeklaritDataSet
        Public ReadOnly xContacts As xContactsDataTable = AddTable(New xContactsDataTable)
    End Class
    Public Class xContactsDataTable : Inherits DeklaritDataTable(Of xContactsRow)
        Public Sub New()
            MyBase.New("xContacts")
        End Sub
        Public Function AddxContactsRow(ByVal ParamArray values() As Object) As xContactsRow
            ' Sixteen values, ending with SalutationID, CompanyID, DepartmentID and
            ' ContactPicture. CompanyID is the fourteenth and has no property, so a contact's
            ' company is set only here.
            Return AddRowOf("ContactCode,ContactPosition,ContactFirstName,ContactLastName,ContactInitials,ContactPhone1,ContactPhone2,ContactMobile,ContactFax,ContactEmail,ContactNote,ContactIsActive,SalutationID,CompanyID,DepartmentID,ContactPicture", values)
        End Function
    End Class
    Public Class xContactsRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property ContactCode() As String
            Get
                Return CStr(Me("ContactCode"))
            End Get
            Set(ByVal value As String)
                SetField("ContactCode", value)
            End Set
        End Property
        Public Property ContactPosition() As String
            Get
                Return CStr(Me("ContactPosition"))
            End Get
            Set(ByVal value As String)
                SetField("ContactPosition", value)
            End Set
        End Property
        Public Property ContactFirstName() As String
            Get
                Return CStr(Me("ContactFirstName"))
            End Get
            Set(ByVal value As String)
                SetField("ContactFirstName", value)
            End Set
        End Property
        Public Property ContactLastName() As String
            Get
                Return CStr(Me("ContactLastName"))
            End Get
            Set(ByVal value As String)
                SetField("ContactLastName", value)
            End Set
        End Property
        Public Property ContactInitials() As String
            Get
                Return CStr(Me("ContactInitials"))
            End Get
            Set(ByVal value As String)
                SetField("ContactInitials", value)
            End Set
        End Property
        Public Property ContactPhone1() As String
            Get
                Return CStr(Me("ContactPhone1"))
            End Get
            Set(ByVal value As String)
                SetField("ContactPhone1", value)
            End Set
        End Property
        Public Property ContactPhone2() As String
            Get
                Return CStr(Me("ContactPhone2"))
            End Get
            Set(ByVal value As String)
                SetField("ContactPhone2", value)
            End Set
        End Property
        Public Property ContactMobile() As String
            Get
                Return CStr(Me("ContactMobile"))
            End Get
            Set(ByVal value As String)
                SetField("ContactMobile", value)
            End Set
        End Property
        Public Property ContactFax() As String
            Get
                Return CStr(Me("ContactFax"))
            End Get
            Set(ByVal value As String)
                SetField("ContactFax", value)
            End Set
        End Property
        Public Property ContactEmail() As String
            Get
                Return CStr(Me("ContactEmail"))
            End Get
            Set(ByVal value As String)
                SetField("ContactEmail", value)
            End Set
        End Property
        Public Property ContactNote() As String
            Get
                Return CStr(Me("ContactNote"))
            End Get
            Set(ByVal value As String)
                SetField("ContactNote", value)
            End Set
        End Property
        Public Property ContactIsActive() As Boolean
            Get
                ' Uses the same CBool reading as the other IsActive flags, so a stored 1 is True.
                Return CBool(Me("ContactIsActive"))
            End Get
            Set(ByVal value As Boolean)
                SetField("ContactIsActive", value)
            End Set
        End Property
        Public Property SalutationID() As Long
            Get
                ' Refers to the xSalutation key column of the same name.
                Return CLng(Me("SalutationID"))
            End Get
            Set(ByVal value As Long)
                SetField("SalutationID", value)
            End Set
        End Property
        Public Property DepartmentID() As Long
            Get
                ' Refers to the DepartmentID key of xDepartment.
                Return CLng(Me("DepartmentID"))
            End Get
            Set(ByVal value As Long)
                SetField("DepartmentID", value)
            End Set
        End Property
        Public Property ContactPicture() As Byte()
            Get
                ' CType to Byte() gives Nothing for Nothing but raises InvalidCastException for a
                ' DBNull or for any value that is not a Byte array.
                Return CType(Me("ContactPicture"), Byte())
            End Get
            Set(ByVal value As Byte())
                SetField("ContactPicture", value)
            End Set
        End Property
    End Class
    Public Class xContactsDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Keyed on ContactID; xUsers and xAttachment carry a ContactID that refers to this
            ' column.
            MyBase.New("xContacts", "ContactID = @p0", "ContactID")
        End Sub
    End Class
#End Region
#Region " xLicenses "
    Public Class xLicensesDataSet : Inherits DeklaritDataSet
        Public ReadOnly xLicenses As xLicensesDataTable = AddTable(New xLicensesDataTable)
    End Class
    Public Class xLicensesDataTable : Inherits DeklaritDataTable(Of xLicensesRow)
        Public Sub New()
            MyBase.New("xLicenses")
        End Sub
        Public Function AddxLicensesRow(ByVal ParamArray values() As Object) As xLicensesRow
            ' LicenseKey is first and is the adapter's key; LicenseDate is third and, like the
            ' key, has no property on xLicensesRow.
            Return AddRowOf("LicenseKey,LicenseValue,LicenseDate", values)
        End Function
    End Class
    Public Class xLicensesRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property LicenseValue() As String
            Get
                ' Only LicenseValue can be written through the typed row, so this route can change
                ' a license's value but not its key or date.
                Return CStr(Me("LicenseValue"))
            End Get
            Set(ByVal value As String)
                SetField("LicenseValue", value)
            End Set
        End Property
    End Class
    Public Class xLicensesDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Keyed by the string LicenseKey rather than an ID, so @p0 takes key text.
            MyBase.New("xLicenses", "LicenseKey = @p0", "LicenseKey")
        End Sub
    End Class
#End Region
#Region " xLicenseServer "
    Public Class xLicenseServerDataSet : Inherits DeklaritDataSet
        Public ReadOnly xLicenseServer As xLicenseServerDataTable = AddTable(New xLicenseServerDataTable)
    End Class
    Public Class xLicenseServerDataTable : Inherits DeklaritDataTable(Of xLicenseServerRow)
        Public Sub New()
            MyBase.New("xLicenseServer")
        End Sub
        Public Function AddxLicenseServerRow(ByVal ParamArray values() As Object) As xLicenseServerRow
            ' Follows the xLicenses shape: key, value, then date, with only the value exposed as a
            ' property.
            Return AddRowOf("LicenseServerKey,LicenseServerValue,LicenseServerDate", values)
        End Function
    End Class
    Public Class xLicenseServerRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property LicenseServerValue() As String
            Get
                ' As with LicenseValue, CStr raises InvalidCastException if the stored value is
                ' DBNull.
                Return CStr(Me("LicenseServerValue"))
            End Get
            Set(ByVal value As String)
                SetField("LicenseServerValue", value)
            End Set
        End Property
    End Class
    Public Class xLicenseServerDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Filter and key are the string LicenseServerKey, so rows are found by key text, not
            ' by a number.
            MyBase.New("xLicenseServer", "LicenseServerKey = @p0", "LicenseServerKey")
        End Sub
    End Class
#End Region
#Region " xDepartment "
    Public Class xDepartmentDataSet : Inherits DeklaritDataSet
        Public ReadOnly xDepartment As xDepartmentDataTable = AddTable(New xDepartmentDataTable)
    End Class
    Public Class xDepartmentDataTable : Inherits DeklaritDataTable(Of xDepartmentRow)
        Public Sub New()
            MyBase.New("xDepartment")
        End Sub
        Public Function AddxDepartmentRow(ByVal ParamArray values() As Object) As xDepartmentRow
            ' Code before name; DepartmentID is left out as the key.
            Return AddRowOf("DepartmentCode,DepartmentName", values)
        End Function
    End Class
    Public Class xDepartmentRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property DepartmentCode() As String
            Get
                Return CStr(Me("DepartmentCode"))
            End Get
            Set(ByVal value As String)
                SetField("DepartmentCode", value)
            End Set
        End Property
        Public Property DepartmentName() As String
            Get
                Return CStr(Me("DepartmentName"))
            End Get
            Set(ByVal value As String)
                SetField("DepartmentName", value)
            End Set
        End Property
    End Class
    Public Class xDepartmentDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' DepartmentID here is the value xContactsRow.DepartmentID refers to.
            MyBase.New("xDepartment", "DepartmentID = @p0", "DepartmentID")
        End Sub
    End Class
#End Region
#Region " xContactAttachment "
    Public Class xContactAttachmentDataSet : Inherits DeklaritDataSet
        ''' <summary>
        ''' The field is named xAttachment after the table, not after the class, so callers reach
        ''' the table as xAttachment.
        ''' </summary>
        Public ReadOnly xAttachment As xContactAttachmentDataTable = AddTable(New xContactAttachmentDataTable)
    End Class
    Public Class xContactAttachmentDataTable : Inherits DeklaritDataTable(Of xContactAttachmentRow)
        Public Sub New()
            ' The table name is xAttachment, the same string the adapter below uses, although the
            ' classes carry the xContactAttachment prefix.
            MyBase.New("xAttachment")
        End Sub
        Public Function AddxAttachmentRow(ByVal ParamArray values() As Object) As xContactAttachmentRow
            ' ContactID comes first and has no property on xContactAttachmentRow, so as far as the
            ' typed row goes an attachment's contact is fixed when it is added.
            Return AddRowOf("ContactID,AttachmentFileName,AttachmentTypeID", values)
        End Function
    End Class
    Public Class xContactAttachmentRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property AttachmentFileName() As String
            Get
                Return CStr(Me("AttachmentFileName"))
            End Get
            Set(ByVal value As String)
                SetField("AttachmentFileName", value)
            End Set
        End Property
        Public Property AttachmentTypeID() As Long
            Get
                ' Refers to the AttachmentTypeID key of xAttachmentType.
                Return CLng(Me("AttachmentTypeID"))
            End Get
            Set(ByVal value As Long)
                SetField("AttachmentTypeID", value)
            End Set
        End Property
    End Class
    Public Class xContactAttachmentDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Its one parameter is on AttachmentID, so this filter selects a single attachment,
            ' not all attachments of a contact.
            MyBase.New("xAttachment", "AttachmentID = @p0", "AttachmentID")
        End Sub
    End Class
#End Region
#Region " xContactAttachmentType "
    Public Class xContactAttachmentTypeDataSet : Inherits DeklaritDataSet
        ''' <summary>
        ''' As with xAttachment, the field takes the table's name xAttachmentType rather than the
        ''' class name.
        ''' </summary>
        Public ReadOnly xAttachmentType As xContactAttachmentTypeDataTable = AddTable(New xContactAttachmentTypeDataTable)
    End Class
    Public Class xContactAttachmentTypeDataTable : Inherits DeklaritDataTable(Of xContactAttachmentTypeRow)
        Public Sub New()
            MyBase.New("xAttachmentType")
        End Sub
        Public Function AddxAttachmentTypeRow(ByVal ParamArray values() As Object) As xContactAttachmentTypeRow
            ' A single value, the description; AttachmentTypeID is the key and is not passed.
            Return AddRowOf("AttachmentTypeDescription", values)
        End Function
    End Class
    Public Class xContactAttachmentTypeRow : Inherits DeklaritRow
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property AttachmentTypeDescription() As String
            Get
                Return CStr(Me("AttachmentTypeDescription"))
            End Get
            Set(ByVal value As String)
                SetField("AttachmentTypeDescription", value)
            End Set
        End Property
    End Class
    Public Class xContactAttachmentTypeDataAdapter : Inherits DeklaritDataAdapter
        Public Sub New()
            ' Table name and key match those that xContactAttachmentRow.AttachmentTypeID refers
            ' to.
            MyBase.New("xAttachmentType", "AttachmentTypeID = @p0", "AttachmentTypeID")
        End Sub
    End Class
#End Region

End Namespace
