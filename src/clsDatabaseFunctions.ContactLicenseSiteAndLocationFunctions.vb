' Reads and writes defaults, statuses, contacts, licenses, license-server entries, sites and
' locations. Most reads fill a typed dataset through its matching adapter with filter arguments.
' Two lookups instead build a parameterised SQL query on gConnectionString, and every read returns
' its filled dataset. Writes all follow one order: create a DeklaritTransaction, add a new row or
' Fill the target record and edit row 0, call the adapter's Update, Commit, then dispose the
' dataset and transaction in Finally. Every write except LicenseSerInsert turns an exception into
' a False result, and the site and location writes also log the error through clsDbxLoggingError.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports CyrofenInventory


Partial Public Class clsDatabaseFunctions
#Region " xDefaults "

    'Inserts a Record
    Public Shared Function DefaultInsert(ByVal strKey As String, _
                                         ByVal strValue As String) As Boolean



        ' The transaction object exists before any row work so that Commit can follow a successful
        ' Update; if adding the row or Update throws, control jumps to Catch and Commit never
        ' runs.
        Dim dlgTrans As New DeklaritTransaction
        Dim xDefaultsDataSet As xDefaultsDataSet
        Dim xDefaultsDataAdapter As xDefaultsDataAdapter
        xDefaultsDataSet = New xDefaultsDataSet
        xDefaultsDataAdapter = New xDefaultsDataAdapter

        Try


            'Insert into Database    
            xDefaultsDataSet.xDefaults.AddxDefaultsRow(strKey, strValue)

            ' The new row lives only in the in-memory dataset until Update sends it to the
            ' database, so Commit must come after this call, not before.
            xDefaultsDataAdapter.Update(xDefaultsDataSet)


            dlgTrans.Commit()

            Return True


        Catch ex As Exception

            ' Any exception from adding the row, Update or Commit ends here; the caller sees only
            ' False and the exception itself is discarded without logging.
            Return False

        Finally
            ' Finally runs on both the True and the False path, so the dataset and transaction are
            ' disposed even though Return has already been reached.
            xDefaultsDataSet.Dispose()
            dlgTrans.Dispose()


        End Try

    End Function

    ''' <summary>
    ''' Loads the single record for intDefaultID and overwrites both its key and its value; the Fill
    ''' must come first because the edits are made to that loaded row, which Update then writes back
    ''' as a change.
    ''' </summary>
    Public Shared Function DefaultUpdate(ByVal intDefaultID As Long, _
                                         ByVal strKey As String, _
                                         ByVal strValue As String) As Boolean



        Dim dlgTrans As New DeklaritTransaction
        Dim xDefaultsDataSet As xDefaultsDataSet
        Dim xDefaultsDataAdapter As xDefaultsDataAdapter
        xDefaultsDataSet = New xDefaultsDataSet
        xDefaultsDataAdapter = New xDefaultsDataAdapter

        Try


            xDefaultsDataAdapter.Fill(xDefaultsDataSet, intDefaultID)

            ' Item(0) assumes Fill found a row; when intDefaultID matches nothing the indexer
            ' throws, the Catch returns False, and nothing is written.
            xDefaultsDataSet.xDefaults.Item(0).DefaultKey = strKey
            xDefaultsDataSet.xDefaults.Item(0).DefaultValue = strValue


            'Update Database (Run Stored Procedure "update")
            xDefaultsDataAdapter.Update(xDefaultsDataSet)


            'Save changes
            dlgTrans.Commit()

            Return True


        Catch ex As Exception

            Return False

        Finally
            xDefaultsDataSet.Dispose()
            dlgTrans.Dispose()

        End Try


    End Function

    ''' <summary>
    ''' Deletes by loading the record and flagging it deleted, rather than issuing a delete by ID;
    ''' the flagged row is what Update acts on.
    ''' </summary>
    Public Shared Function DefaultDelete(ByVal longID As Long) As Boolean


        Dim dlgTrans As New DeklaritTransaction
        Dim xDefaultsDataSet As xDefaultsDataSet
        Dim xDefaultsDataAdapter As xDefaultsDataAdapter
        xDefaultsDataSet = New xDefaultsDataSet
        xDefaultsDataAdapter = New xDefaultsDataAdapter

        Try


            xDefaultsDataAdapter.Fill(xDefaultsDataSet, longID)
            ' Delete only marks the row in memory; the database row goes only when Update runs. An
            ' unknown longID makes Item(0) throw, which gives False.
            xDefaultsDataSet.xDefaults.Item(0).Delete()

            'Update Database (Run Stored Procedure "Delete")
            xDefaultsDataAdapter.Update(xDefaultsDataSet)


            'Save changes
            dlgTrans.Commit()

            Return True


        Catch ex As Exception

            Return False

        Finally
            xDefaultsDataSet.Dispose()
            dlgTrans.Dispose()

        End Try


    End Function

#End Region

#Region "Status"

    'Data Functions
    Public Shared Function StatusGetDataset(ByVal ID As Long, ByVal strStatus As String) As System.Data.DataSet

        ' An ID of 0 means no particular record, so the status text becomes the filter against the
        ' view; any other ID loads by key and strStatus is ignored. For example,
        ' StatusGetDataset(0, "Open") searches by text, while StatusGetDataset(7, "") loads record
        ' 7.
        If ID = 0 Then
            Dim dstStatus As New CyrofenInventory.vwStatusDataSet
            Dim adpStatus As New CyrofenInventory.vwStatusDataAdapter
            adpStatus.Fill(dstStatus, strStatus)
            Return dstStatus
        Else

            ' Both branches return a DataSet, but of different typed classes, so a caller reading
            ' typed tables must know which branch ran.
            Dim dstStatus As New CyrofenInventory.xStatusDataSet
            Dim adpStatus As New CyrofenInventory.xStatesDataAdapter
            adpStatus.Fill(dstStatus, ID)
            Return dstStatus
        End If

    End Function

    'Database Functions

    Public Shared Function StatusInsert(ByVal strStatus As String) As Boolean


        ' Same add, Update, Commit order as DefaultInsert; only the status text is given to the
        ' new row.
        Dim dlgTrans As New DeklaritTransaction
        Dim dstStatus As xStatusDataSet
        Dim adpStatus As xStatusDataAdapter
        dstStatus = New xStatusDataSet
        adpStatus = New xStatusDataAdapter

        Try

            'Insert into Database
            dstStatus.xStatus.AddxStatusRow(strStatus)
            adpStatus.Update(dstStatus)


            ' Reached only when Update succeeded; a failure in Update skips straight to Catch and
            ' False.
            dlgTrans.Commit()
            Return True


        Catch ex As Exception

            Return False

        Finally
            dstStatus.Dispose()
            dlgTrans.Dispose()

        End Try

    End Function

    Public Sub StatusUpdate(ByVal strStatus As String)

    End Sub

#End Region
#Region "Contacts"
    'Data Functions
    Public Shared Function ContactGetDataset(ByVal strCoID As String, _
                                             ByVal strCode As String, _
                                             ByVal strFirstName As String, _
                                             ByVal strLastName As String) _
                                                            As System.Data.DataSet

        ' Errors are not caught here, so a failure in Fill reaches the caller as an exception.
        Dim dstContacts As New CyrofenInventory.vwContactsDataSet
        Dim adpContacts As New CyrofenInventory.vwContactsDataAdapter


        ' The Fill argument order differs from this function's parameters: the company ID moves
        ' from first to last, so keep the two aligned if either signature changes.
        adpContacts.Fill(dstContacts, strCode, strFirstName, strLastName, strCoID)


        Return dstContacts

    End Function

    'This Function is Called to Get a Contact record based on a specific group of parameters
    Public Shared Function ContactGetDatasetByCompanyID(ByVal lngCompanyID As Long, _
                                                        ByVal strFirstName As String, _
                                                        ByVal strLastName As String)

        ' Builds its own SQL rather than using a typed adapter; the result is an untyped DataSet
        ' whose table is named xContacts.
        Dim ds As New DataSet
        Dim myConnectionString As String = gConnectionString
        ' Name filters use LIKE with the values wrapped in % below, so they match anywhere inside
        ' a name; rows come back ordered by last name, then first name.
        Dim sql As String = "SELECT ContactID, ContactCode, ContactPosition, ContactFirstName, ContactLastName, ContactMobile, ContactPhone1, ContactPhone2, ContactEmail, CompanyID FROM xContacts WHERE (CompanyID = @CompanyID) AND (ContactFirstName LIKE @ContactFirstName) AND (ContactLastName LIKE @ContactLastName) ORDER BY ContactLastName, ContactFirstName"

        'We then create our SqlConnection and Command Objects
        Using myConnection As New SqlConnection(myConnectionString)

            ' The command is bound to the connection from the Using block, so the connection must
            ' stay open until da.Fill has run.
            Dim command As New SqlCommand(sql, myConnection)

            ' Open the connection
            myConnection.Open()

            ' Pass values to your parameters defined in the sql statement above.
            With command
                ' The company ID and name patterns go in as parameters, so quote characters in a
                ' name are compared as text rather than read as SQL.
                .Parameters.AddWithValue("@CompanyID", lngCompanyID).Value = lngCompanyID
                ' Example: strFirstName "an" becomes "%an%" and matches any first name containing
                ' an; an empty string becomes "%%", which matches every non-null first name, so
                ' empty names list the company's contacts.
                .Parameters.AddWithValue("@ContactFirstName", "%" & strFirstName & "%").Value = "%" & strFirstName & "%"
                .Parameters.AddWithValue("@ContactLastName", "%" & strLastName & "%").Value = "%" & strLastName & "%"
            End With

            ' Create the new data adapter using the sql statement and connection object created above.
            Dim da As New SqlDataAdapter(command)

            ' Then fill the data set with our sql statement.
            da.Fill(ds, "xContacts")

            ' And finally, close the connection
            myConnection.Close()

        End Using
        ' Returned after Using has closed the connection; the filled DataSet holds its rows in
        ' memory and needs no open connection.
        Return ds

    End Function

    Public Shared Function ContactGetDatasetByContactID(ByVal longID As Long) As System.Data.DataSet

        Dim dstContacts As New CyrofenInventory.vwContactByContactIDDataSet
        Dim adpContacts As New CyrofenInventory.vwContactByContactIDDataAdapter

        ' A single contact ID is the only filter; an unknown ID gives an empty table rather than
        ' an error.
        adpContacts.Fill(dstContacts, longID)

        Return dstContacts

    End Function

    ''' <summary>
    ''' Returns the rows the check-code view yields for strCode; an empty first table means the view
    ''' found no contact with that code.
    ''' </summary>
    Public Shared Function ContactCheckCode(ByVal strCode As String) As System.Data.DataSet

        Dim dstContacts As New CyrofenInventory.vwContactsCheckCodeDataSet
        Dim adpContacts As New CyrofenInventory.vwContactsCheckCodeDataAdapter

        adpContacts.Fill(dstContacts, strCode)

        Return dstContacts

    End Function

    Public Shared Function ContactGetID(ByVal strCode As String) As Long

        Dim dstContact As New CyrofenInventory.vwContactsCheckCodeDataSet
        Dim adpContact As New CyrofenInventory.vwContactsCheckCodeDataAdapter

        adpContact.Fill(dstContact, strCode)

        ' Uses the same code lookup as ContactCheckCode and reads ContactID from the first row.
        ' There is no Try, so an unknown code makes Rows(0) throw to the caller; when several rows
        ' match, only the first is used.
        Return dstContact.Tables(0).Rows(0)("ContactID")

    End Function

    Public Shared Function ContactGetCode(ByVal intContactID As Long) As String

        Dim dstContact As New CyrofenInventory.xContactsDataSet
        Dim adpContact As New CyrofenInventory.xContactsDataAdapter
        ' An ID of 0 returns an empty string without querying. Any other ID that matches no row
        ' makes Rows(0) throw, and the exception reaches the caller.
        If intContactID = 0 Then
            Return ""
        Else

            adpContact.Fill(dstContact, intContactID)

            Return dstContact.Tables(0).Rows(0)("ContactCode")

        End If

    End Function

    Public Shared Function ContactGetNonEmployeeDataset() As DataSet

        Dim dstContacts As New CyrofenInventory.sNonEmployeeDataSet
        Dim adpContacts As New CyrofenInventory.sNonEmployeeDataAdapter

        ' The company filter comes from the global gInternalCompanyID, so that value must be set
        ' before this is called.
        adpContacts.Fill(dstContacts, gInternalCompanyID)

        Return dstContacts

    End Function

    Public Shared Function ContactGetCustomerContactDataset(ByVal strFirstName As String, _
                                                ByVal strLastName As String, _
                                                ByVal strCompanyName As String) _
                                                            As System.Data.DataSet

        Dim dstContacts As New CyrofenInventory.vwCustomerContactsDataSet
        Dim adpContacts As New CyrofenInventory.vwCustomerContactsDataAdapter


        ' The fourth filter is always the literal "Customer", so this asks the view only for
        ' customer contacts.
        adpContacts.Fill(dstContacts, strFirstName, strLastName, strCompanyName, "Customer")

        Return dstContacts

    End Function

    Public Shared Function ContactGetFromCompanyIDDataset(ByVal intCompanyID As Long) As System.Data.DataSet

        Dim dstContacts As New CyrofenInventory.vwContactsDataSet
        Dim adpContacts As New CyrofenInventory.vwContactsDataAdapter


        ' Reuses the general contact view with empty code and name filters and the company ID in
        ' last place, matching the Fill order in ContactGetDataset.
        adpContacts.Fill(dstContacts, "", "", "", intCompanyID)

        Return dstContacts

    End Function

    'Database Functions


    Public Shared Function ContactInsert(ByVal strCode As String, _
                                         ByVal strPosition As String, _
                                         ByVal strFirstName As String, _
                                         ByVal strLastName As String, _
                                         ByVal strInitials As String, _
                                         ByVal strPhone1 As String, _
                                         ByVal strphone2 As String, _
                                         ByVal strMobile As String, _
                                         ByVal strFax As String, _
                                         ByVal strEmail As String, _
                                         ByVal strNote As String, _
                                         ByVal blnIsActive As Boolean, _
                                         ByVal intSaluteID As Long, _
                                         ByVal intCoID As Long, _
                                         ByVal intDepartmentID As Long, _
                                         ByVal bytPicture() As Byte) As Boolean


        ' The values passed to AddxContactsRow are positional and must follow the typed row's
        ' column order exactly; swapping two string arguments, such as the phone fields, would
        ' compile and store them in the wrong columns.
        Dim dlgTrans As New DeklaritTransaction
        Dim xContactsDataSet As xContactsDataSet
        Dim xContactsDataAdapter As xContactsDataAdapter
        xContactsDataSet = New xContactsDataSet
        xContactsDataAdapter = New xContactsDataAdapter

        Try
            'Insert into Database
            xContactsDataSet.xContacts.AddxContactsRow(strCode, _
                                                       strPosition, _
                                                       strFirstName, _
                                                       strLastName, _
                                                       strInitials, _
                                                       strPhone1, _
                                                       strphone2, _
                                                       strMobile, _
                                                       strFax, _
                                                       strEmail, _
                                                       strNote, _
                                                       blnIsActive, _
                                                       intSaluteID, _
                                                       intCoID, _
                                                       intDepartmentID, _
                                                       bytPicture)

            ' Update writes the added row; a rejected value or broken connection throws here and
            ' the function returns False.
            xContactsDataAdapter.Update(xContactsDataSet)

            dlgTrans.Commit()

            Return True

        Catch ex As Exception

            Return False

        Finally
            xContactsDataSet.Dispose()
            dlgTrans.Dispose()

        End Try

    End Function

    Public Shared Function ContactUpdate(ByVal intContactID As Long, _
                                         ByVal strCode As String, _
                                         ByVal strPosition As String, _
                                         ByVal strFirstName As String, _
                                         ByVal strLastName As String, _
                                         ByVal strInitials As String, _
                                         ByVal strPhone1 As String, _
                                         ByVal strphone2 As String, _
                                         ByVal strMobile As String, _
                                         ByVal strFax As String, _
                                         ByVal strEmail As String, _
                                         ByVal strNote As String, _
                                         ByVal blnIsActive As Boolean, _
                                         ByVal intSaluteID As Long, _
                                         ByVal intCoID As Long, _
                                         ByVal intDepartmentID As Long, _
                                         ByVal bytPicture() As Byte) As Boolean


        Dim dlgTrans As New DeklaritTransaction
        Dim xContactsDataSet As xContactsDataSet
        Dim xContactsDataAdapter As xContactsDataAdapter
        xContactsDataSet = New xContactsDataSet
        xContactsDataAdapter = New xContactsDataAdapter

        Try

            ' The existing row is loaded first and then every assigned column is overwritten, so
            ' callers must pass current values for fields they do not mean to change.
            xContactsDataAdapter.Fill(xContactsDataSet, intContactID)
            With xContactsDataSet.xContacts(0)
                .ContactCode = strCode
                .ContactPosition = strPosition
                .ContactFirstName = strFirstName
                .ContactLastName = strLastName
                .ContactInitials = strInitials
                .ContactPhone1 = strPhone1
                .ContactPhone2 = strphone2
                .ContactMobile = strMobile
                .ContactFax = strFax
                .ContactEmail = strEmail
                .ContactNote = strNote
                .ContactIsActive = blnIsActive
                .SalutationID = intSaluteID
                .DepartmentID = intDepartmentID
                .ContactPicture = bytPicture

            End With

            ' Only the row loaded above is written back; an unknown intContactID already threw at
            ' xContacts(0) and returned False.
            xContactsDataAdapter.Update(xContactsDataSet)

            dlgTrans.Commit()

            Return True

        Catch ex As Exception

            Return False

        Finally
            xContactsDataSet.Dispose()
            dlgTrans.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Deletion is soft: the contact row stays in the table and only ContactIsActive becomes False.
    ''' </summary>
    Public Shared Function ContactDelete(ByVal intContactID As Long) As Boolean


        Dim dlgTrans As New DeklaritTransaction
        Dim xContactsDataSet As xContactsDataSet
        Dim xContactsDataAdapter As xContactsDataAdapter
        xContactsDataSet = New xContactsDataSet
        xContactsDataAdapter = New xContactsDataAdapter

        Try


            xContactsDataAdapter.Fill(xContactsDataSet, intContactID)
            ' Marking the row inactive makes it a modified row, so Update runs an update instead
            ' of a delete; lookups that do not filter on the active flag still return this
            ' contact.
            xContactsDataSet.xContacts.Item(0).ContactIsActive = False

            'Update Database
            xContactsDataAdapter.Update(xContactsDataSet)


            'Save changes
            dlgTrans.Commit()

            Return True


        Catch ex As Exception

            Return False

        Finally
            xContactsDataSet.Dispose()
            dlgTrans.Dispose()

        End Try


    End Function

#End Region

#Region " Licenses "

    'Data Functions
    Public Shared Function LicenseGetDataset(ByVal strKey As String, _
                                             ByVal strValue As String) As System.Data.DataSet


        Dim dstLicenses As New CyrofenInventory.vwLicensesDataSet
        Dim adpLicenses As New CyrofenInventory.vwLicensesDataAdapter


        ' Both key and value go to the view as filters in that order.
        adpLicenses.Fill(dstLicenses, strKey, strValue)

        Return dstLicenses

    End Function

    'Database Functions

    Public Shared Function LicenseInsert(ByVal strKey As String, _
                                         ByVal strValue As String) As Boolean


        Dim dlgTrans As New DeklaritTransaction
        Dim xLicensesDataSet As xLicensesDataSet
        Dim xLicensesDataAdapter As xLicensesDataAdapter
        xLicensesDataSet = New xLicensesDataSet
        xLicensesDataAdapter = New xLicensesDataAdapter

        ' The new row's third value is the current local time as text, day and month first with
        ' two digits each and a 24-hour clock, so half past three in the afternoon is stored with
        ' 15:30:00.
        Try


            'Insert into Database        
            xLicensesDataSet.xLicenses.AddxLicensesRow(strKey, strValue, Format(Now(), "dd/MM/yyyy HH:mm:ss"))

            xLicensesDataAdapter.Update(xLicensesDataSet)

            dlgTrans.Commit()

            Return True


        Catch ex As Exception

            Return False

        Finally
            ' Disposed whether the insert succeeded or failed.
            xLicensesDataSet.Dispose()
            dlgTrans.Dispose()

        End Try

    End Function

    Public Shared Function LicenseUpdate(ByVal strKey As String, _
                                         ByVal strValue As String) As Boolean


        Dim dlgTrans As New DeklaritTransaction
        Dim xLicensesDataSet As xLicensesDataSet
        Dim xLicensesDataAdapter As xLicensesDataAdapter
        xLicensesDataSet = New xLicensesDataSet
        xLicensesDataAdapter = New xLicensesDataAdapter

        Try

            ' The record is found by its key string rather than a numeric ID; only the value
            ' changes, and the timestamp stored at insert time is not touched.
            xLicensesDataAdapter.Fill(xLicensesDataSet, strKey)
            xLicensesDataSet.xLicenses.Item(0).LicenseValue = strValue

            'Update Database (Run Stored Procedure "Update")
            xLicensesDataAdapter.Update(xLicensesDataSet)


            dlgTrans.Commit()

            Return True


        Catch ex As Exception

            Return False

        Finally
            xLicensesDataSet.Dispose()
            dlgTrans.Dispose()

        End Try

    End Function

#End Region

    ''' <summary>
    ''' Fill is called with no filter, so every row the license-server adapter selects comes back.
    ''' </summary>
    Public Shared Function LicenseSerGetDataset() As System.Data.DataSet

        Dim dstLicenseSer As New CyrofenInventory.xLicenseServerDataSet
        Dim adpLicenseSer As New CyrofenInventory.xLicenseServerDataAdapter


        adpLicenseSer.Fill(dstLicenseSer)

        Return dstLicenseSer

    End Function

    'Database Functions

    Public Shared Function LicenseSerInsert(ByVal strKey As String, _
                                         ByVal strValue As String) As Boolean


        Dim dlgTrans As New DeklaritTransaction
        Dim xLicenseServerDataSet As xLicenseServerDataSet
        Dim xLicenseServerDataAdapter As xLicenseServerDataAdapter
        xLicenseServerDataSet = New xLicenseServerDataSet
        xLicenseServerDataAdapter = New xLicenseServerDataAdapter

        ' The timestamp text uses the same format as LicenseInsert.
        Try


            'Insert into Database        
            xLicenseServerDataSet.xLicenseServer.AddxLicenseServerRow(strKey, strValue, Format(Now(), "dd/MM/yyyy HH:mm:ss"))

            xLicenseServerDataAdapter.Update(xLicenseServerDataSet)

            dlgTrans.Commit()

            Return True


        Catch ex As Exception

            ' The result is set to False and then ex is rethrown, so callers see the exception
            ' instead of a False result; Finally still disposes the dataset and transaction before
            ' the exception leaves.
            LicenseSerInsert = False
            Throw (ex)

        Finally
            xLicenseServerDataSet.Dispose()
            dlgTrans.Dispose()

        End Try

    End Function

    Public Shared Function LicenseSerUpdate(ByVal strKey As String, _
                                         ByVal strValue As String) As Boolean


        Dim dlgTrans As New DeklaritTransaction
        Dim xLicenseServerDataSet As xLicenseServerDataSet
        Dim xLicenseServerDataAdapter As xLicenseServerDataAdapter
        xLicenseServerDataSet = New xLicenseServerDataSet
        xLicenseServerDataAdapter = New xLicenseServerDataAdapter

        Try

            ' Looks up by key like LicenseUpdate; a missing key throws at Item(0) and the function
            ' returns False.
            xLicenseServerDataAdapter.Fill(xLicenseServerDataSet, strKey)
            xLicenseServerDataSet.xLicenseServer.Item(0).LicenseServerValue = strValue

            'Update Database (Run Stored Procedure "Update")
            xLicenseServerDataAdapter.Update(xLicenseServerDataSet)


            dlgTrans.Commit()

            Return True


        Catch ex As Exception

            Return False

        Finally
            xLicenseServerDataSet.Dispose()
            dlgTrans.Dispose()

        End Try

    End Function

#Region "Site"
    'Data Functions

    Public Shared Function SiteGetDataset(ByVal strName As String) _
                                                              As System.Data.DataSet


        ' On failure the error is logged with the method name and machine, and since Catch has no
        ' Return the function yields Nothing, so callers should check for Nothing before reading
        ' tables.
        Try
            Dim dstSites As New CyrofenInventory.vwSiteDataSet
            Dim adpSites As New CyrofenInventory.vwSiteDataAdapter

            adpSites.Fill(dstSites, strName)

            Return dstSites
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "SiteGetDataset", g_strMachine)

        End Try

    End Function
    Public Shared Function SiteBySiteIDGetDataset(ByVal longSiteID As Long) _
                                                              As System.Data.DataSet


        ' Same log-then-Nothing behaviour as SiteGetDataset when Fill fails.
        Try
            Dim dstSite As New CyrofenInventory.vwSiteBySiteIDDataSet
            Dim adpSite As New CyrofenInventory.vwSiteBySiteIDDataAdapter

            adpSite.Fill(dstSite, longSiteID)

            Return dstSite
        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "SiteBySiteIDGetDataset", g_strMachine)

        End Try
    End Function
    'Database Functions

    Public Shared Function SiteInsert(ByVal strSiteName As String) As Boolean
        ' Only the site name is supplied to the new row.
        Dim dlgTrans As New DeklaritTransaction
        Dim xSiteDataSet As iSiteDataSet
        Dim xSiteDataAdapter As iSiteDataAdapter
        xSiteDataSet = New iSiteDataSet
        xSiteDataAdapter = New iSiteDataAdapter

        Try

            xSiteDataSet.iSite.AddiSiteRow(strSiteName)

            'Update Database (Run Stored Procedure "Update")
            xSiteDataAdapter.Update(xSiteDataSet)

            dlgTrans.Commit()

            Return True

        Catch ex As Exception
            'Error Message
            clsDbxLoggingError.Insert(Now, ex.Message, "SiteInsert", g_strMachine)

            ' The error is logged with the method name before False is returned, so site failures
            ' leave a log entry that the default and contact writes do not.
            Return False

        Finally
            xSiteDataSet.Dispose()
            dlgTrans.Dispose()

        End Try


    End Function
    Public Shared Function SiteUpdate(ByVal intSiteID As Long, _
                                             ByVal strSiteName As String) As Boolean
        Dim dlgTrans As New DeklaritTransaction
        Dim xSiteDataSet As iSiteDataSet
        Dim xSiteDataAdapter As iSiteDataAdapter
        xSiteDataSet = New iSiteDataSet
        xSiteDataAdapter = New iSiteDataAdapter

        Try

            ' Loads by intSiteID and replaces only the name; an unknown ID throws at iSite(0), is
            ' logged, and returns False.
            xSiteDataAdapter.Fill(xSiteDataSet, intSiteID)
            With xSiteDataSet.iSite(0)

                .SiteName = strSiteName
            End With
            'Update Database (Run Stored Procedure "Update")
            xSiteDataAdapter.Update(xSiteDataSet)

            dlgTrans.Commit()

            Return True

        Catch ex As Exception

            'Error Message
            clsDbxLoggingError.Insert(Now, ex.Message, "SiteUpdate", g_strMachine)

            Return False

        Finally
            xSiteDataSet.Dispose()
            dlgTrans.Dispose()

        End Try

    End Function

    Public Shared Function SiteDelete(ByVal intSiteID As Long) As Boolean

        Dim dlgTrans As New DeklaritTransaction
        Dim xSiteDataSet As iSiteDataSet
        Dim xSiteDataAdapter As iSiteDataAdapter
        xSiteDataSet = New iSiteDataSet
        xSiteDataAdapter = New iSiteDataAdapter

        Try

            xSiteDataAdapter.Fill(xSiteDataSet, intSiteID)
            ' The row is only flagged; Update performs the delete. An unknown ID throws at
            ' Item(0), is logged, and returns False.
            xSiteDataSet.iSite.Item(0).Delete()

            'Update Database (Run Stored Procedure "Delete")
            xSiteDataAdapter.Update(xSiteDataSet)


            'Save changes
            dlgTrans.Commit()

            Return True

        Catch ex As Exception

            'Error Message
            clsDbxLoggingError.Insert(Now, ex.Message, "SiteDelete", g_strMachine)

            Return False

        Finally
            xSiteDataSet.Dispose()
            dlgTrans.Dispose()

        End Try


    End Function
#End Region
#Region "Location"
    'Data Functions
    Public Shared Function LocationByLocationIDGetDataset(ByVal longLocationID As Long) As System.Data.DataSet

        ' On failure the error is logged and the function yields Nothing, as the Catch has no
        ' Return.
        Try

            Dim dstLocation As New CyrofenInventory.vwLocationByLocationIDDataSet
            Dim adpLocation As New CyrofenInventory.vwLocationByLocationIDDataAdapter

            adpLocation.Fill(dstLocation, longLocationID)

            Return dstLocation

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "LocationByLocationIDGetDataset", g_strMachine)

        End Try


    End Function
    Public Shared Function LocationGetDataset(ByVal strName As String) _
                                                              As System.Data.DataSet


        ' Same log-then-Nothing behaviour on failure as the other location reads.
        Try

            Dim dstLocations As New CyrofenInventory.vwLocationDataSet
            Dim adpLocations As New CyrofenInventory.vwLocationDataAdapter

            adpLocations.Fill(dstLocations, strName)

            Return dstLocations

        Catch ex As Exception
            clsDbxLoggingError.Insert(Now, ex.Message, "LocationGetDataset", g_strMachine)

        End Try


    End Function

    Public Shared Function LocationGetDatasetBySiteID(ByVal longSiteID As Long, ByVal blnIsActive As Boolean) _
                                                                          As System.Data.DataSet

        ' Direct SQL like ContactGetDatasetByCompanyID, but with exact matches: with blnIsActive
        ' True only active locations of the site are listed, with False only the inactive ones.
        Dim ds As New DataSet
        Dim myConnectionString As String = gConnectionString
        ' There is no ORDER BY, so the row order is whatever the database returns.
        Dim sql As String = "SELECT LocationID, LocationName, SiteID FROM iLocation WHERE (SiteID = @SiteID) AND (LocationIsActive = @LocationIsActive)"

        'We then create our SqlConnection and Command Objects
        Using myConnection As New SqlConnection(myConnectionString)

            Dim command As New SqlCommand(sql, myConnection)

            ' Open the connection
            myConnection.Open()

            ' Pass values to your parameters defined in the sql statement above.
            With command
                .Parameters.AddWithValue("@SiteID", longSiteID).Value = longSiteID
                ' The Boolean is sent as a parameter and compared directly with LocationIsActive.
                .Parameters.AddWithValue("@LocationIsActive", blnIsActive).Value = blnIsActive
            End With

            ' Create the new data adapter using the sql statement and connection object created above.
            Dim da As New SqlDataAdapter(command)

            ' Then fill the data set with our sql statement.
            da.Fill(ds, "iLocation")

            ' And finally, close the connection
            myConnection.Close()

        End Using
        ' Returned after the connection is closed; the table inside is named iLocation.
        Return ds

    End Function
    'Database Functions

    Public Shared Function LocationInsert(ByVal intSiteID As Long, ByVal strLocationName As String) As Boolean


        Dim dlgTrans As New DeklaritTransaction
        Dim iLocationDataSet As iLocationDataSet
        Dim LocationDataAdapter As iLocationDataAdapter
        iLocationDataSet = New iLocationDataSet
        LocationDataAdapter = New iLocationDataAdapter

        Try

            'Insert into Database
            iLocationDataSet.iLocation.AddiLocationRow(intSiteID, _
                                                       strLocationName)


            'Update Database     
            LocationDataAdapter.Update(iLocationDataSet)


            dlgTrans.Commit()

            Return True

        Catch ex As Exception

            'Error Message
            clsDbxLoggingError.Insert(Now, ex.Message, "Function", g_strMachine)

            ' The failure is logged, then reported as False.
            Return False

        Finally
            iLocationDataSet.Dispose()
            dlgTrans.Dispose()

        End Try

    End Function

    Public Shared Function LocationUpdate(ByVal intLocationID As Long, _
                                             ByVal intSiteID As Long, _
                                             ByVal strLocationName As String) As Boolean

        Dim dlgTrans As New DeklaritTransaction
        Dim iLocationDataSet As iLocationDataSet
        Dim LocationDataAdapter As iLocationDataAdapter
        iLocationDataSet = New iLocationDataSet
        LocationDataAdapter = New iLocationDataAdapter

        Try

            ' Both the site and the name are replaced, so this can move a location to another
            ' site; unlike the site writes and LocationInsert, a failure here is not logged.
            LocationDataAdapter.Fill(iLocationDataSet, intLocationID)

            iLocationDataSet.iLocation.Item(0).SiteID = intSiteID
            iLocationDataSet.iLocation.Item(0).LocationName = strLocationName


            'Update Database (Run Stored Procedure "Update")
            LocationDataAdapter.Update(iLocationDataSet)


            dlgTrans.Commit()
            Return True

        Catch ex As Exception

            ' An unknown intLocationID throws at Item(0) and lands here, giving False.
            Return False

        Finally
            iLocationDataSet.Dispose()
            dlgTrans.Dispose()

        End Try

    End Function

#End Region
    ''' <summary>
    ''' Returns True when MissingStockGetDataset yields at least one row in its first table for this
    ''' location, and False when that table is empty.
    ''' </summary>
    Public Shared Function CheckLocationIsPresent(ByVal intLocationID As Long) As Boolean

        Try
            Dim dstStock As DataSet
            dstStock = MissingStockGetDataset(intLocationID)

            If dstStock.Tables(0).Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' On an exception, a message box shows the method name with the machine name as its
            ' caption; with no Return in Catch, the function then yields False, the Boolean
            ' default.
            MessageBox.Show("CheckLocationIsPresent", g_strMachine)
        End Try
    End Function

End Class
