Imports System.Configuration
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports OpenNETCF
Imports Primeworks.DesktopSqlCe
Imports CyrofenInventory

Partial Public Class clsDatabaseFunctions
#Region "Configuration Database"
    Public Shared Function ServerBackUp( _
    ByVal serverName As String, _
    ByVal Uid As String, _
    ByVal Pwd As String, _
    ByVal dbName As String, _
    ByVal backupPath As String) As Boolean

    End Function
    Public Shared Sub BackupData()
    End Sub
    'check to see if configuration key exists
    Public Shared Function ConfigurationCheckValue(ByVal strKey As String) As Boolean
        ' True as soon as at least one row has this key, even if its value is NULL. Connection and
        ' query errors are not caught and reach the caller.
        Dim returnValue As Boolean = False

        Dim strSQL As String
        strSQL = "SELECT ConfigurationValue FROM xConfigurations WHERE (ConfigurationKey = @ConfigurationKey)"
        Using myConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Dim myCommand As SqlCommand = New SqlCommand(strSQL, myConnection)
            myConnection.Open()
            With myCommand
                ' The trailing .Value assignment stores the same value AddWithValue already set,
                ' and the parameter type is inferred from the String.
                .Parameters.AddWithValue("@ConfigurationKey", strKey).Value = strKey
            End With

            ' The reader is closed by hand before End Using. If Read throws, End Using still
            ' closes the connection.
            Dim myReader As SqlDataReader = myCommand.ExecuteReader
            While myReader.Read
                returnValue = True
            End While
            myReader.Close()
        End Using

        Return returnValue
    End Function
    'get the value of a configuration key
    Public Shared Function ConfigurationGetValue(ByVal strKey As String) As String
        ' Returns "" when the key has no row. If several rows share the key, the loop keeps
        ' overwriting, so the last one read wins. A NULL ConfigurationValue makes CStr throw, and
        ' with no Try here the exception reaches the caller.
        Dim returnValue As String = ""

        Dim strSQL As String
        strSQL = "SELECT ConfigurationValue FROM xConfigurations WHERE (ConfigurationKey = @ConfigurationKey)"
        Using myConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Dim myCommand As SqlCommand = New SqlCommand(strSQL, myConnection)
            myConnection.Open()
            With myCommand
                .Parameters.AddWithValue("@ConfigurationKey", strKey).Value = strKey

            End With

            Dim myReader As SqlDataReader = myCommand.ExecuteReader
            While myReader.Read
                returnValue = CStr(myReader(0))
            End While
            myReader.Close()
        End Using

        Return returnValue
    End Function
    ''' <summary>
    ''' Rows are filtered on ConfigurationKey alone. strKey is wrapped in %, so any key containing
    ''' it matches, and % or _ inside strKey act as wildcards too. The result table is named
    ''' "tTransactions", so callers must find it by that name or by index 0.
    ''' </summary>
    Public Shared Function ConfigurationGetDataset(ByVal strKey As String, ByVal strValue As String, ByVal strPC As String) As DataSet

        Dim returnDataset As New DataSet
        Dim strSQL As String

        strSQL = "SELECT ConfigurationKey, ConfigurationValue, ConfigurationPC " & _
                    "FROM xConfigurations " & _
                    "WHERE (ConfigurationKey LIKE @ConfigurationKey) " & _
                    "ORDER BY ConfigurationKey"

        Using ConfigurationConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Dim configurationCommand As SqlCommand = New SqlCommand(strSQL, ConfigurationConnection)
            ConfigurationConnection.Open()

            With configurationCommand
                .Parameters.AddWithValue("@ConfigurationKey", "%" & strKey & "%").Value = "%" & strKey & "%"
            End With

            Dim ConfigurationAdapter As New SqlDataAdapter(configurationCommand)
            ConfigurationAdapter.Fill(returnDataset, "tTransactions")
            ConfigurationConnection.Close()
        End Using
        Return returnDataset
    End Function
    ''' <summary>
    ''' Any exception while building the row, in Update or in Commit is swallowed and reported as
    ''' False, with no detail kept. Commit runs only after Update returned, and Finally disposes the
    ''' DataSet and the transaction on both paths. The same shape is repeated in every insert,
    ''' update and delete below.
    ''' </summary>
    Public Shared Function ConfigurationInsert(ByVal strKey As String, ByVal txtValue As String, ByVal txtPC As String) As Boolean
        Dim MyTransaction As New DeklaritTransaction
        Dim ConfigurationDataset As New xConfigurationsDataSet
        Dim ConfigurationTableAdapter As New xConfigurationsDataAdapter
        Dim ReturnValue As Boolean
        Try
            'try to insert the row
            ConfigurationDataset.xConfigurations.AddxConfigurationsRow(strKey, txtValue, txtPC)
            ConfigurationTableAdapter.Update(ConfigurationDataset)
            MyTransaction.Commit()
            ReturnValue = True
        Catch ex As Exception
            ReturnValue = False
        Finally
            ConfigurationDataset.Dispose()
            MyTransaction.Dispose()
        End Try

        Return ReturnValue

    End Function

    ''' <summary>
    ''' Changes an existing key only. If Fill for strKey loads no row, xConfigurations(0) throws,
    ''' the Catch returns False, and nothing is created; ConfigurationInsert does that. If several
    ''' rows load, only the first is changed.
    ''' </summary>
    Public Shared Function ConfigurationUpdate(ByVal strKey As String, ByVal strValue As String, ByVal strPC As String) As Boolean

        Dim strSQL As String

        Dim myUpdateTrans As New DeklaritTransaction
        Dim ConfigurationDataset As New xConfigurationsDataSet
        Dim ConfigurationTableAdapter As New xConfigurationsDataAdapter


        Dim ReturnBoolean As Boolean
        Try
            ConfigurationTableAdapter.Fill(ConfigurationDataset, strKey)
            With ConfigurationDataset.xConfigurations(0)
                .ConfigurationValue = strValue
                .ConfigurationPC = strPC
            End With

            ConfigurationTableAdapter.Update(ConfigurationDataset)

            myUpdateTrans.Commit()

            ReturnBoolean = True
        Catch ex As Exception
            ReturnBoolean = False
        Finally
            ConfigurationDataset.Dispose()
            myUpdateTrans.Dispose()
        End Try 'end error trap

        Return ReturnBoolean
    End Function
#End Region

#Region " Users Functions "

    ''' <summary>
    ''' No Try here or in the other view fills that follow, so database errors reach the caller,
    ''' unlike the ID lookups, which return 0.
    ''' </summary>
    Public Shared Function UsersGetDataset(ByVal strName As String, ByVal strDescription As String, ByVal blnIsActive As Boolean) As DataSet
        Dim UsersDataSet As New vwUsersDataSet
        Dim UsersTableAdapter As New vwUsersDataAdapter

        UsersTableAdapter.Fill(UsersDataSet, strName, strDescription, blnIsActive)

        Return UsersDataSet
    End Function
    Public Shared Function UserGetDatasetByUserID(ByVal longID As Long) As DataSet
        Dim UserDataSet As New vwUserByUserIDDataSet
        Dim UserTableAdapter As New vwUserByUserIDDataAdapter

        UserTableAdapter.Fill(UserDataSet, longID)

        Return UserDataSet
    End Function
    ''' <summary>
    ''' Returns the first matching ContactID, or 0 when no user matches, ContactID is NULL, or
    ''' anything throws, because the Catch is empty and a Long starts at 0. No wildcards are added,
    ''' but % or _ in strUserName still act as wildcards: "adm%" would match "admin".
    ''' </summary>
    Public Shared Function UserGetContactIDByUserName(ByVal strUserName As String) As Long
        Dim returnValue As Long

        Try

            Dim strSQL As String
            strSQL = "SELECT ContactID " & _
                     "FROM xUsers WHERE (UserName LIKE @UserName)"
            Using myConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                Dim myCommand As SqlCommand = New SqlCommand(strSQL, myConnection)
                myConnection.Open()
                myCommand.Parameters.AddWithValue("@UserName", strUserName)
                Dim myReader As SqlDataReader = myCommand.ExecuteReader
                While myReader.Read
                    returnValue = CLng(myReader(0))
                    Exit While
                End While
                myReader.Close()
            End Using

        Catch ex As Exception

        End Try
        Return returnValue
    End Function
    Public Shared Function UserGetDatasetByContactID(ByVal longID As Long) As DataSet
        Dim UserDataSet As New vwUserByContactIDDataSet
        Dim UserTableAdapter As New vwUserByContactIDDataAdapter

        UserTableAdapter.Fill(UserDataSet, longID)

        Return UserDataSet
    End Function
    Public Shared Function UsersInsert(ByVal strName As String, _
                                       ByVal strPassword As String, _
                                       ByVal IsActive As Boolean, _
                                       ByVal intPrivilegeID As Long, _
                                       ByVal longContactID As Long) As Boolean

        Dim MyTransaction As New DeklaritTransaction
        Dim UserDataSet As New xUsersDataSet
        Dim UserTableAdapter As New xUsersDataAdapter

        Dim ReturnBoolean As Boolean

        Try
            ' Values go in the order name, password, active, privilege, contact. The two Longs are
            ' passed through without narrowing, unlike the privilege level.
            UserDataSet.xUsers.AddxUsersRow(strName, strPassword, IsActive, intPrivilegeID, longContactID)
            UserTableAdapter.Update(UserDataSet)
            MyTransaction.Commit()

            ReturnBoolean = True
        Catch ex As Exception
            ReturnBoolean = False
        Finally
            UserDataSet.Dispose()
            MyTransaction.Dispose()
        End Try

        Return ReturnBoolean
    End Function
    ''' <summary>
    ''' Overwrites name, password, active flag and privilege together, so callers must pass current
    ''' values for fields they keep. ContactID is left as stored. An unknown ID returns False.
    ''' </summary>
    Public Shared Function UsersUpdate(ByVal intUserID As Long, _
                                       ByVal strName As String, ByVal strPassword As String, _
                                       ByVal IsActive As Boolean, ByVal intPrivilegeID As Long) As Boolean

        Dim myUpdateTrans As New DeklaritTransaction
        Dim UsersDataSet As New xUsersDataSet
        Dim UsersTableAdapter As New xUsersDataAdapter


        Dim ReturnBoolean As Boolean
        Try
            UsersTableAdapter.Fill(UsersDataSet, intUserID)
            With UsersDataSet.xUsers(0)
                .UserName = strName
                .UserPassword = strPassword
                .UserIsActive = IsActive
                .PrivilegeID = intPrivilegeID
            End With
            UsersTableAdapter.Update(UsersDataSet)
            myUpdateTrans.Commit()

            ReturnBoolean = True

        Catch ex As Exception
            ReturnBoolean = False

        Finally
            UsersDataSet.Dispose()
            myUpdateTrans.Dispose()

        End Try 'end error trap

        Return ReturnBoolean
    End Function
#End Region

#Region "Privilege Functions"
    Public Shared Function PrivilegeGetDataset() As DataSet
        Dim PrivilegeDataset As New vwPrivilegesDataSet
        Dim PrivilegeTableAdater As New vwPrivilegesDataAdapter

        PrivilegeTableAdater.Fill(PrivilegeDataset)

        Return PrivilegeDataset
    End Function
    Public Shared Function PrivilegeInsert(ByVal intLevel As Long, ByVal strDescription As String) As Boolean
        Dim myInsertTransb As New DeklaritTransaction
        Dim PrivilegeDataset As New xPrivilegesDataSet
        Dim PrivilegeTableAdapter As New xPrivilegesDataAdapter

        Dim ReturnBoolean As Boolean

        Try

            ' CInt narrows the Long level. A value outside the Int32 range, such as 3,000,000,000,
            ' raises OverflowException, which the Catch turns into False.
            PrivilegeDataset.xPrivileges.AddxPrivilegesRow(CInt(intLevel), strDescription)
            PrivilegeTableAdapter.Update(PrivilegeDataset)
            myInsertTransb.Commit()

            ReturnBoolean = True
        Catch ex As Exception
            ReturnBoolean = False
        Finally
            PrivilegeDataset.Dispose()
            myInsertTransb.Dispose()
        End Try

        Return ReturnBoolean
    End Function

    ''' <summary>
    ''' An unknown ID leaves the table empty, so xPrivileges(0) throws and the result is False
    ''' rather than a new row.
    ''' </summary>
    Public Shared Function PrivilegeUpdate(ByVal intPrivilegeID As Long, ByVal intLevel As Long, ByVal strDescription As String) As Boolean
        Dim myUpdateTrans As New DeklaritTransaction
        Dim PrivilegeDataSet As New xPrivilegesDataSet
        Dim PrivilegeTableAdapter As New xPrivilegesDataAdapter


        Dim ReturnBoolean As Boolean
        Try
            PrivilegeTableAdapter.Fill(PrivilegeDataSet, intPrivilegeID)
            With PrivilegeDataSet.xPrivileges(0)
                ' The same CInt narrowing applies here, so an out-of-range level returns False and
                ' leaves the stored row unchanged.
                .PrivilegeLevel = CInt(intLevel)
                .PrivilegeDescription = strDescription
            End With
            PrivilegeTableAdapter.Update(PrivilegeDataSet)
            myUpdateTrans.Commit()

            ReturnBoolean = True

        Catch ex As Exception
            ReturnBoolean = False

        Finally
            PrivilegeDataSet.Dispose()
            myUpdateTrans.Dispose()

        End Try 'end error trap

        Return ReturnBoolean
    End Function

    Public Shared Function PrivilegeDelete(ByVal longID As Long) As Boolean
        Dim MyTransb As New DeklaritTransaction
        Dim PrivilegeDataset As New xPrivilegesDataSet
        Dim PrivilegeTableAdapter As New xPrivilegesDataAdapter

        Dim ReturnBoolean As Boolean
        Try
            PrivilegeTableAdapter.Fill(PrivilegeDataset, longID)
            ' Delete only marks the row. The DELETE statement is sent by Update on the next line,
            ' and any error it raises also yields False. An unknown ID fails one line earlier, at
            ' index 0.
            PrivilegeDataset.xPrivileges(0).Delete()
            PrivilegeTableAdapter.Update(PrivilegeDataset)
            MyTransb.Commit()
            ReturnBoolean = True
        Catch ex As Exception
            ReturnBoolean = False
        Finally
            PrivilegeDataset.Dispose()
            MyTransb.Dispose()
        End Try

        Return ReturnBoolean
    End Function
#End Region
#Region "Company Functions"

    ''' <summary>
    ''' The type name must match exactly (=), while the company name goes through LIKE with no
    ''' wildcards added. Returns the first CompanyID read, or 0 for no match or any error.
    ''' </summary>
    Public Shared Function CompanyGetIDByName(ByVal strName As String, ByVal strType As String) As Long
        Dim returnValue As Long = 0

        Try
            Dim ds As DataSet
            Dim sql_stmt As String
            sql_stmt = "SELECT xCompanies.CompanyID FROM xCompanies INNER JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID WHERE (xCompanyTypes.CompanyTypeName = @CompanyTypeName) AND (xCompanies.CompanyName LIKE @CompanyName)"

            Using myConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                Dim myCommand As SqlCommand = New SqlCommand(sql_stmt, myConnection)
                myConnection.Open()
                With myCommand
                    .Parameters.AddWithValue("@CompanyName", strName).Value = strName
                    .Parameters.AddWithValue("@CompanyTypeName", strType).Value = strType
                End With

                Dim myReader As SqlDataReader = myCommand.ExecuteReader
                While myReader.Read
                    returnValue = CLng(myReader(0))
                    Exit While
                End While
                myReader.Close()
                myConnection.Close()

            End Using

        Catch ex As Exception

        End Try

        Return returnValue
    End Function

    Public Shared Function CompanyGetDatasetByCode(ByVal strCode As String) As DataSet
        Dim CompanyByCode As New vwCompanyByCodeDataSet
        Dim CompanyTableAdapter As New vwCompanyByCodeDataAdapter

        CompanyTableAdapter.Fill(CompanyByCode, strCode)

        Return CompanyByCode
    End Function
    Public Shared Function CompanyGetDatasetByExactNameAndType(ByVal strName As String, ByVal strType As String) As DataSet
        Dim CompanyByName As New vwCompanyByCompanyNameCompanyTypeDataSet
        Dim CompanyTableAdapter As New vwCompanyByCompanyNameCompanyTypeDataAdapter

        CompanyTableAdapter.Fill(CompanyByName, strName, strType)

        Return CompanyByName
    End Function

    Public Shared Function CompanyGetDatasetType(ByVal strType As String) As DataSet

        Dim returnDataset As New DataSet
        Dim strSQL As String

        ' Only active companies come back, because @CompanyIsActive is always bound to True below.
        ' No space separates the closing parenthesis from ORDER BY. This parses only because the
        ' WHERE clause ends in ')', so keep a separator if the last condition changes.
        strSQL = "SELECT xCompanies.CompanyID, xCompanyTypes.CompanyTypeName, xCompanies.CompanyName, xCompanies.CompanyIsActive " & _
                    "FROM xCompanies INNER JOIN xCompanyTypes ON xCompanies.CompanyTypeID = xCompanyTypes.CompanyTypeID " & _
                    "WHERE (xCompanyTypes.CompanyTypeName = @CompanyTypeName) AND (xCompanies.CompanyIsActive = @CompanyIsActive)" & _
                    "ORDER BY xCompanies.CompanyName"

        Using myConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Dim myCommand As SqlCommand = New SqlCommand(strSQL, myConnection)
            myConnection.Open()

            With myCommand
                .Parameters.AddWithValue("@CompanyTypeName", strType).Value = strType
                .Parameters.AddWithValue("@CompanyIsActive", True).Value = True
            End With

            Dim myAdapter As New SqlDataAdapter(myCommand)
            ' The table is named "xCompanies" in the returned DataSet, so callers can find it by
            ' that name or by index 0.
            myAdapter.Fill(returnDataset, "xCompanies")
            myConnection.Close()
        End Using
        Return returnDataset
    End Function

    ''' <summary>
    ''' Returns Nothing, not an empty string, when no company has this ID, when CompanyName is NULL
    ''' (CStr of DBNull throws and the empty Catch swallows it) or when the query fails. Callers
    ''' must test for Nothing before using the result.
    ''' </summary>
    Public Shared Function CompanyGetNameByID(ByVal longID As Long) As String
        Dim myDataset As DataSet
        Dim sql_stmt As String
        Dim returnvalue As String
        Try
            sql_stmt = "SELECT CompanyName FROM xCompanies WHERE(CompanyID = " & longID & ")"
            myDataset = SQLHelper.ExecuteDataSet(ApplicationVariables.gConnectionString, CommandType.Text, sql_stmt, Nothing)
            If myDataset.Tables(0).Rows.Count > 0 Then
                returnvalue = CStr(myDataset.Tables(0).Rows(0)("CompanyName"))
            End If

        Catch ex As Exception

        End Try
        Return returnvalue
    End Function
    Public Shared Function CompanyByCompanyIDGetDataset(ByVal longID As Long) As DataSet
        Dim CompaniesDataSet As New xCompaniesDataSet
        Dim CompaniesTableAdapter As New xCompaniesDataAdapter

        CompaniesTableAdapter.Fill(CompaniesDataSet, longID)

        Return CompaniesDataSet
    End Function
    Public Shared Function CompanyByCompanyNameGetDataset(ByVal strName As String) As DataSet
        Dim CompaniesDataSet As New vwCompanyByCompanyNameDataSet
        Dim CompaniesTableAdapter As New vwCompanyByCompanyNameDataAdapter

        CompaniesTableAdapter.Fill(CompaniesDataSet, strName)

        Return CompaniesDataSet
    End Function

    Public Shared Function CompanyMaintenanceGetDataset() As DataSet
        Dim vwCompanies As New vwMaintenanceCompanyDataSet
        Dim CompaniesTableAdapter As New vwMaintenanceCompanyDataAdapter

        CompaniesTableAdapter.Fill(vwCompanies)

        Return vwCompanies
    End Function

    Public Shared Function CompanyGetDataset(ByVal strCode As String, ByVal strName As String, ByVal strType As String, ByVal blnIsActive As Boolean, ByVal blnShow As Boolean) As DataSet
        Dim CompaniesDataSet As New vwCompaniesDataSet
        Dim CompaniesTableAdapter As New vwCompaniesDataAdapter

        CompaniesTableAdapter.Fill(CompaniesDataSet, strCode, strName, strType, blnIsActive, blnShow)

        Return CompaniesDataSet
    End Function

    Public Shared Function CompanyInsert(ByVal strCode As String, _
                                         ByVal strName As String, _
                                         ByVal strABN As String, _
                                         ByVal blnIsActive As Boolean, _
                                         ByVal strNote As String, _
                                         ByVal intCoType As Long, _
                                         ByVal strWebsite As String) As Boolean

        Dim MyTransaction As New DeklaritTransaction
        Dim CompanyDataset As New xCompaniesDataSet
        Dim CompanyTableAdapter As New xCompaniesDataAdapter

        Dim ReturnBoolean As Boolean

        Try

            ' The fourth value is Now, the local clock of this PC at insert time, not a value the
            ' caller supplies.
            CompanyDataset.xCompanies.AddxCompaniesRow(strCode, strName, strABN, Now, blnIsActive, strNote, intCoType, strWebsite)
            CompanyTableAdapter.Update(CompanyDataset)
            MyTransaction.Commit()

            ReturnBoolean = True
        Catch ex As Exception
            ReturnBoolean = False
        Finally
            CompanyDataset.Dispose()
            MyTransaction.Dispose()
        End Try

        Return ReturnBoolean
    End Function
    ''' <summary>
    ''' Every column listed below is overwritten, so empty strings passed for fields the caller
    ''' meant to keep replace the stored text. An unknown ID makes xCompanies(0) throw and returns
    ''' False.
    ''' </summary>
    Public Shared Function CompanyUpdate(ByVal intCoID As Long, _
                                         ByVal strCode As String, _
                                         ByVal strName As String, _
                                         ByVal strABN As String, _
                                         ByVal blnIsActive As Boolean, _
                                         ByVal strNote As String, _
                                         ByVal intCoType As Long, _
                                         ByVal strWebsite As String) As Boolean

        Dim myUpdateTrans As New DeklaritTransaction
        Dim CompaniesDataSet As New xCompaniesDataSet
        Dim CompaniesTableAdapter As New xCompaniesDataAdapter


        Dim ReturnBoolean As Boolean
        Try

            CompaniesTableAdapter.Fill(CompaniesDataSet, intCoID)
            With CompaniesDataSet.xCompanies(0)
                .CompanyCode = strCode
                .CompanyName = strName
                .CompanyABN = strABN
                .CompanyIsActive = blnIsActive
                .CompanyNote = strNote
                .CompanyTypeID = intCoType
                .CompanyWebsite = strWebsite
            End With

            CompaniesTableAdapter.Update(CompaniesDataSet)

            myUpdateTrans.Commit()

            ReturnBoolean = True
        Catch ex As Exception
            ReturnBoolean = False
        Finally
            CompaniesDataSet.Dispose()
            myUpdateTrans.Dispose()
        End Try 'end error trap

        Return ReturnBoolean
    End Function

    ''' <summary>
    ''' Does not remove the row. It only sets CompanyIsActive to False, so the company stays in the
    ''' table and CompanyGetNameByID still finds it, while CompanyGetDatasetType, which asks for
    ''' CompanyIsActive = True, no longer lists it. PrivilegeDelete and CompanyTypeDelete, by
    ''' contrast, remove rows.
    ''' </summary>
    Public Shared Function CompanyDelete(ByVal intCoID As Long) As Boolean
        Dim myUpdateTrans As New DeklaritTransaction
        Dim CompaniesDataSet As New xCompaniesDataSet
        Dim CompaniesTableAdapter As New xCompaniesDataAdapter

        Dim ReturnBoolean As Boolean

        Try

            CompaniesTableAdapter.Fill(CompaniesDataSet, intCoID)
            With CompaniesDataSet.xCompanies(0)
                .CompanyIsActive = False
            End With

            CompaniesTableAdapter.Update(CompaniesDataSet)

            myUpdateTrans.Commit()

            ReturnBoolean = True
        Catch ex As Exception
            ReturnBoolean = False
        Finally
            CompaniesDataSet.Dispose()
            myUpdateTrans.Dispose()
        End Try 'end error trap

        Return ReturnBoolean
    End Function

    Public Shared Function CompanyGetInternalDataset() As DataSet
        Dim vwInternal As New vwCompaniesDataSet
        Dim CompaniesTableAdapter As New vwCompaniesDataAdapter

        Try
            ' Errors during Fill are swallowed, so callers get an empty typed DataSet instead of
            ' an exception. The type is fixed to "Internal", with both boolean filters passed as
            ' True.
            CompaniesTableAdapter.Fill(vwInternal, "", "", "Internal", True, True)
        Catch ex As Exception

        End Try

        Return vwInternal
    End Function

    Public Shared Function CompanyGetInternalCompanyName() As String
        Dim CompanyDataSet As New DataSet
        Dim returnValue As String = ""

        Try
            CompanyDataSet = CompanyGetInternalDataset()
            ' Takes the first row of the first table. When no internal company exists, Rows(0)
            ' throws and "" is returned; when there are several, the view's row order decides
            ' which name comes back.
            returnValue = CStr(CompanyDataSet.Tables(0).Rows(0)("CompanyName"))
        Catch ex As Exception

        End Try

        Return returnValue

    End Function

#End Region

#Region "CompanyType Functions"

    Public Shared Function CompanyTypeGetIDByName(ByVal strName As String) As Long
        Dim ds As DataSet
        Dim returnValue As Long = 0

        Try
            Dim sql_stmt As String
            sql_stmt = "SELECT CompanyTypeID FROM xCompanyTypes WHERE (CompanyTypeName LIKE @CompanyTypeName)"
            Using myConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)
                Dim myCommand As SqlCommand = New SqlCommand(sql_stmt, myConnection)
                ' The name is wrapped in % on both sides, so this is a substring match: "Sup"
                ' matches any type name containing "Sup". With several matches the first row is
                ' taken, and without ORDER BY the server decides which row that is.
                myCommand.Parameters.AddWithValue("@CompanyTypeName", "%" & strName & "%")
                ds = New DataSet
                Dim myAdapter As New SqlDataAdapter(myCommand)
                ' The connection is never opened here because SqlDataAdapter.Fill opens a closed
                ' connection and closes it again. ds is read after End Using, and a filled DataSet
                ' does not need the connection.
                myAdapter.Fill(ds)
            End Using
            If ds.Tables(0).Rows.Count > 0 Then
                returnValue = CLng(ds.Tables(0).Rows(0).Item(0))
            End If
        Catch ex As Exception

        End Try

        Return returnValue
    End Function

    Public Shared Function CompanyTypeGetDatasetByName(ByVal strName As String) As DataSet
        Dim CompanyType As New vwCompanyTypeByNameDataSet
        Dim CompanyTypeTableAdapter As New vwCompanyTypeByNameDataAdapter

        CompanyTypeTableAdapter.Fill(CompanyType, strName)

        Return CompanyType
    End Function

    Public Shared Function CompanyTypeGetDataset() As DataSet
        Dim CompanyTypeDataset As New vwCompanyTypesDataSet
        Dim CompanyTypeTableAdapter As New vwCompanyTypesDataAdapter

        CompanyTypeTableAdapter.Fill(CompanyTypeDataset)

        Return CompanyTypeDataset
    End Function

    Public Shared Function CompanyTypeInsert(ByVal strName As String, ByVal blnShow As Boolean) As Boolean
        Dim MyTransaction As New DeklaritTransaction
        Dim CompanyTypeDataset As New xCompanyTypesDataSet
        Dim CompanyTypeTableAdapter As New xCompanyTypesDataAdapter

        Dim ReturnBoolean As Boolean

        Try
            CompanyTypeDataset.xCompanyTypes.AddxCompanyTypesRow(strName, blnShow)
            CompanyTypeTableAdapter.Update(CompanyTypeDataset)
            MyTransaction.Commit()

            ReturnBoolean = True
        Catch ex As Exception
            ReturnBoolean = False
        Finally
            CompanyTypeDataset.Dispose()
            MyTransaction.Dispose()
        End Try

        Return ReturnBoolean
    End Function
    ''' <summary>
    ''' Only the name changes; the show flag set by CompanyTypeInsert is kept. An unknown ID returns
    ''' False.
    ''' </summary>
    Public Shared Function CompanyTypeUpdate(ByVal intCoTypeID As Long, ByVal strName As String) As Boolean
        Dim myUpdateTrans As New DeklaritTransaction
        Dim CompanyTypeDataSet As New xCompanyTypesDataSet
        Dim CompanyTypeTableAdapter As New xCompanyTypesDataAdapter


        Dim ReturnBoolean As Boolean
        Try

            CompanyTypeTableAdapter.Fill(CompanyTypeDataSet, intCoTypeID)
            CompanyTypeDataSet.xCompanyTypes(0).CompanyTypeName = strName
            CompanyTypeTableAdapter.Update(CompanyTypeDataSet)
            myUpdateTrans.Commit()

            ReturnBoolean = True

        Catch ex As Exception
            ReturnBoolean = False

        Finally
            CompanyTypeDataSet.Dispose()
            myUpdateTrans.Dispose()

        End Try 'end error trap

        Return ReturnBoolean
    End Function

    ''' <summary>
    ''' True when a company, active or not, still has this type, so the type must not be deleted.
    ''' </summary>
    Public Shared Function CompanyTypeCheck(ByVal longID As Long) As Boolean
        Return CInt(QueryScalar("SELECT COUNT(*) FROM xCompanies WHERE CompanyTypeID = @CompanyTypeID", New SqlClient.SqlParameter("@CompanyTypeID", longID))) > 0
    End Function

    ''' <summary>
    ''' Removes the row outright, unlike CompanyDelete, which only deactivates. An unknown ID
    ''' returns False.
    ''' </summary>
    Public Shared Function CompanyTypeDelete(ByVal longID As Long) As Boolean
        Dim MyTransaction As New DeklaritTransaction
        Dim CompanyTypeDataset As New xCompanyTypesDataSet
        Dim CompanyTypeTableAdapter As New xCompanyTypesDataAdapter

        Dim ReturnBoolean As Boolean
        Try
            CompanyTypeTableAdapter.Fill(CompanyTypeDataset, longID)
            CompanyTypeDataset.xCompanyTypes(0).Delete()
            CompanyTypeTableAdapter.Update(CompanyTypeDataset)
            MyTransaction.Commit()
            ReturnBoolean = True
        Catch ex As Exception
            ReturnBoolean = False
        Finally
            CompanyTypeDataset.Dispose()
            MyTransaction.Dispose()
        End Try

        Return ReturnBoolean
    End Function

#End Region


#Region "Address Type"
    ''' <summary>
    ''' LIKE is used with no wildcards added, so the match is exact apart from any % or _ inside
    ''' strName. Returns 0 when nothing matches or anything throws.
    ''' </summary>
    Public Shared Function AddressTypeGetIDByName(ByVal strName As String) As Long

        Dim returnvalue As Long = 0

        Try
            Dim sql_stmt As String
            sql_stmt = "SELECT AddressTypeID FROM xAddressTypes WHERE AddressTypeName LIKE @Type"

            Using myConnection As SqlConnection = New SqlConnection(ApplicationVariables.gConnectionString)

                Dim myCommand As SqlCommand = New SqlCommand(sql_stmt, myConnection)
                myConnection.Open()
                With myCommand
                    .Parameters.AddWithValue("@Type", strName).Value = strName
                End With
                Dim myReader As SqlDataReader = myCommand.ExecuteReader
                ' Unlike the other lookups, this loop does not stop at the first row, so when
                ' several type names match, the last row read wins.
                While myReader.Read
                    returnvalue = CLng(myReader(0))
                End While
                myReader.Close()
            End Using

        Catch ex As Exception

        End Try

        Return returnvalue
    End Function

#End Region
End Class
