' Reads and writes the lookup tables behind addresses (address types, suburbs, postcodes, states
' and countries), the addresses themselves, salutations and defaults. Every entity follows the
' same pattern: a read method creates a typed dataset and its adapter and fills it by a filter,
' name or ID. Insert and Update methods add or load a row, change it in memory, push it with the
' adapter's Update and only then Commit a DeklaritTransaction, reporting the outcome as True or
' False. The GetIDByName methods skip the datasets and run a parameterized SqlClient query on
' ApplicationVariables.gConnectionString, returning 0 when nothing is found.
Imports System.Data.SqlClient
Imports CyrofenInventory

Partial Public Class clsDatabaseFunctions

#Region "clsAddressType"

    ''' <summary>
    ''' Unlike the plain GetDataset readers, this one catches every exception, logs it and still
    ''' returns, so a caller never sees the failure directly and must check the returned dataset for
    ''' rows.
    ''' </summary>
    Public Shared Function AddressTypeGetDatasetByName(ByVal strName As String) As DataSet

        ' Declared without New, so Nothing is returned only if the dataset constructor itself
        ' throws; a Fill failure leaves an empty or partly filled dataset to be returned.
        Dim vwAddressTypeByName As DataSet

        Try

            vwAddressTypeByName = New vwAddressTypeByNameDataSet
            Dim vwAddressTypeByNameAdapter As New vwAddressTypeByNameDataAdapter
            vwAddressTypeByNameAdapter.Fill(vwAddressTypeByName, strName)

        Catch ex As Exception

            ' Logs the time, the message, this method's name and the machine name through
            ' clsDbxLoggingError, then falls through to the Return instead of rethrowing.
            Call clsDbxLoggingError.Insert(Now, ex.Message, _
            "AddressTypeGetDatasetByName", ApplicationVariables.g_strMachine)

        End Try

        Return vwAddressTypeByName

    End Function

    ''' <summary>
    ''' Has no Try, so a connection or query error from Fill reaches the caller as an exception;
    ''' strType is handed straight to the adapter as its filter value.
    ''' </summary>
    Public Shared Function AddressTypeGetDataset(ByVal strType As String) As DataSet

        Dim vwAddressTypes As New vwAddressTypesDataSet
        Dim vwAddressTypesAdapter As vwAddressTypesDataAdapter

        vwAddressTypesAdapter = New vwAddressTypesDataAdapter
        vwAddressTypesAdapter.Fill(vwAddressTypes, strType)
        Return vwAddressTypes

    End Function

    ''' <summary>
    ''' Adds one address type with its show flag. Any exception from building the row, the Update or
    ''' the Commit yields False and is not logged, so False is the caller's only signal.
    ''' </summary>
    Public Shared Function AddressTypeInsert(ByVal strName As String, _
    ByVal blnShow As Boolean) As Boolean

        Dim xAddressTypes As xAddressTypesDataSet
        Dim xAddressTypesAdapter As xAddressTypesDataAdapter
        ' Created before the Try, so if the transaction constructor throws, the exception leaves
        ' the function instead of becoming False.
        Dim clsTrans As New DeklaritTransaction

        xAddressTypes = New xAddressTypesDataSet
        xAddressTypesAdapter = New xAddressTypesDataAdapter

        Try

            ' The row exists only in memory here; nothing reaches the database until the adapter's
            ' Update.
            xAddressTypes.xAddressTypes.AddxAddressTypesRow(strName, blnShow)
            xAddressTypesAdapter.Update(xAddressTypes)
            ' Commit runs only after Update succeeds; if Update throws, Commit is skipped and the
            ' Finally disposes the uncommitted transaction.
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            ' The Finally also runs after Return True and Return False, so the dataset and
            ' transaction are disposed on every path through the Try; the adapter is not disposed.
            xAddressTypes.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Renames the address type whose ID is intCoTypeID. The show flag set at insert time is left
    ''' as it was.
    ''' </summary>
    Public Shared Function AddressTypeUpdate(ByVal intCoTypeID As Long, _
    ByVal strName As String) As Boolean

        Dim xAddressTypes As xAddressTypesDataSet
        Dim xAddressTypesAdapter As xAddressTypesDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xAddressTypes = New xAddressTypesDataSet
        xAddressTypesAdapter = New xAddressTypesDataAdapter

        Try

            ' Loads the row for the given ID into the empty dataset; the next line depends on at
            ' least one row coming back.
            xAddressTypesAdapter.Fill(xAddressTypes, intCoTypeID)
            ' If the ID matches no row, indexing row 0 throws and the Catch returns False, so
            ' False covers both a missing ID and a database error; only the first row is changed.
            xAddressTypes.xAddressTypes(0).AddressTypeName = strName
            xAddressTypesAdapter.Update(xAddressTypes)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            xAddressTypes.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

#End Region

#Region "clsSuburb"

    ''' <summary>
    ''' Returns the SuburbID of a suburb whose name matches, or 0. Any failure (connection, query or
    ''' a value that will not convert to Long) ends in the empty Catch with no log entry.
    ''' </summary>
    Public Shared Function SuburbGetIDByName(ByVal strName As String) As Long

        ' 0 is both the not-found and the failure result, and callers cannot tell the two apart.
        Dim SuburbID As Long = 0
        Dim strSQL As String
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        Try

            ' LIKE without wildcards behaves like equality under the column's collation, but a %
            ' or _ in the input acts as a pattern: "North%" would match every suburb whose name
            ' starts with North.
            strSQL = "SELECT SuburbID FROM xSuburbs WHERE SuburbName LIKE @Name"
            ' The Using block closes the connection even when the reader or the query throws.
            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cmd = New SqlCommand(strSQL, cn)
                cn.Open()
                With cmd
                    ' AddWithValue infers an NVarChar parameter from the String; assigning .Value
                    ' again stores the same string a second time.
                    .Parameters.AddWithValue("@Name", strName).Value = strName
                End With
                dr = cmd.ExecuteReader()

                'looks for the suburb id in the return results. 
                'If there are no reluts, then nothing happens.
                'If the suburb exists in the database, then the 
                'id is extracted.
                While dr.Read()
                    ' Each row overwrites the previous value, so when several suburbs match, the
                    ' last row read wins; with no ORDER BY, which row that is depends on the
                    ' server.
                    SuburbID = dr(0)
                End While
                dr.Close()
            End Using

        Catch ex As Exception

        End Try

        Return SuburbID

    End Function

    ''' <summary>
    ''' Same catch-log-and-return behaviour as AddressTypeGetDatasetByName, using the suburb-by-name
    ''' view.
    ''' </summary>
    Public Shared Function SuburbGetDatasetByName(ByVal strName As String) As DataSet

        Dim vwSuburbByName As DataSet

        Try

            vwSuburbByName = New vwSuburbByNameDataSet
            Dim vwSuburbByNameAdapter As New vwSuburbByNameDataAdapter
            vwSuburbByNameAdapter.Fill(vwSuburbByName, strName)

        Catch ex As Exception

            Call clsDbxLoggingError.Insert(Now, ex.Message, _
            "SuburbGetDatasetByName", ApplicationVariables.g_strMachine)

        End Try

        Return vwSuburbByName

    End Function

    ''' <summary>
    ''' No Try: a Fill failure propagates to the caller. strSuburb is the adapter's filter value.
    ''' </summary>
    Public Shared Function SuburbGetDataset(ByVal strSuburb As String) As DataSet

        Dim vwSuburbs As New vwSuburbsDataSet
        Dim vwSuburbsAdapter As vwSuburbsDataAdapter

        vwSuburbsAdapter = New vwSuburbsDataAdapter
        vwSuburbsAdapter.Fill(vwSuburbs, strSuburb)
        Return vwSuburbs

    End Function

    ''' <summary>
    ''' Reads from the xSuburbs table dataset, the same type SuburbInsert and SuburbUpdate write
    ''' through, instead of the vw view used by the other readers.
    ''' </summary>
    Public Shared Function SuburbGetDatasetByID(ByVal lngID As Long) As DataSet

        Dim xSuburbs As New xSuburbsDataSet
        Dim xSuburbsAdapter As xSuburbsDataAdapter

        xSuburbsAdapter = New xSuburbsDataAdapter
        xSuburbsAdapter.Fill(xSuburbs, lngID)
        Return xSuburbs

    End Function

    ''' <summary>
    ''' No duplicate check is made here; whether a repeated name is refused is up to the database,
    ''' and a refusal surfaces only as False.
    ''' </summary>
    Public Shared Function SuburbInsert(ByVal strName As String) As Boolean

        Dim xSuburbs As xSuburbsDataSet
        Dim xSuburbsAdapter As xSuburbsDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xSuburbs = New xSuburbsDataSet
        xSuburbsAdapter = New xSuburbsDataAdapter

        Try

            xSuburbs.xSuburbs.AddxSuburbsRow(strName)
            xSuburbsAdapter.Update(xSuburbs)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            xSuburbs.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Renames the suburb with ID intID; an unknown ID makes the row-0 access throw, giving False.
    ''' </summary>
    Public Shared Function SuburbUpdate(ByVal intID As Long, _
    ByVal strName As String) As Boolean

        Dim xSuburbs As xSuburbsDataSet
        Dim xSuburbsAdapter As xSuburbsDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xSuburbs = New xSuburbsDataSet
        xSuburbsAdapter = New xSuburbsDataAdapter

        Try

            ' Loads the row for intID; zero rows here means the next line throws.
            xSuburbsAdapter.Fill(xSuburbs, intID)
            xSuburbs.xSuburbs(0).SuburbName = strName
            xSuburbsAdapter.Update(xSuburbs)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xSuburbs.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

#End Region

#Region "clsPostcode"

    ''' <summary>
    ''' Logs and swallows errors like the other ByName readers, here looking postcodes up by their
    ''' number.
    ''' </summary>
    Public Shared Function PostcodeGetDatasetByNumber(ByVal strNumber As String) As DataSet

        Dim vwPostcodeByNumber As DataSet

        Try

            vwPostcodeByNumber = New vwPostcodeByNumberDataSet
            Dim vwPostcodeByNumberAdapter As New vwPostcodeByNumberDataAdapter
            vwPostcodeByNumberAdapter.Fill(vwPostcodeByNumber, strNumber)

        Catch ex As Exception

            Call clsDbxLoggingError.Insert(Now, ex.Message, _
            "PostcodeGetDatasetByNumber", ApplicationVariables.g_strMachine)

        End Try

        Return vwPostcodeByNumber

    End Function

    ''' <summary>
    ''' No Try: exceptions from Fill reach the caller.
    ''' </summary>
    Public Shared Function PostcodeGetDataset(ByVal strPostcode As String) As DataSet

        Dim vwPostcodes As New vwPostcodesDataSet
        Dim vwPostcodesAdapter As vwPostcodesDataAdapter

        vwPostcodesAdapter = New vwPostcodesDataAdapter
        vwPostcodesAdapter.Fill(vwPostcodes, strPostcode)
        Return vwPostcodes

    End Function

    Public Shared Function PostcodeGetIDByName(ByVal strPostcode As String) As Long

        Dim PostcodeID As Long = 0
        Dim strSQL As String
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        Try

            ' The postcode is passed as a string, so a value such as "0800" is compared with its
            ' leading zero intact; a % or _ would act as a wildcard.
            strSQL = "SELECT PostcodeID FROM xPostcodes WHERE PostcodeNumber LIKE @Name"
            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cmd = New SqlCommand(strSQL, cn)
                cn.Open()
                With cmd
                    .Parameters.AddWithValue("@Name", strPostcode).Value = strPostcode
                End With
                dr = cmd.ExecuteReader()

                'looks for the postcode id in the return results. 
                'If there are no reluts, then nothing happens.
                'If the postcode exists in the database, then the 
                'id is extracted.
                While dr.Read()
                    ' With several matching postcodes, the last row read supplies the returned ID.
                    PostcodeID = dr(0)
                End While
                dr.Close()
            End Using

        Catch ex As Exception

        End Try

        Return PostcodeID

    End Function

    ''' <summary>
    ''' Loads a single postcode by ID from the table dataset that the insert and update methods also
    ''' use.
    ''' </summary>
    Public Shared Function PostcodeGetDatasetByID(ByVal lngID As Long) As DataSet

        Dim xPostcodes As New xPostcodesDataSet
        Dim xPostcodesAdapter As xPostcodesDataAdapter

        xPostcodesAdapter = New xPostcodesDataAdapter
        xPostcodesAdapter.Fill(xPostcodes, lngID)
        Return xPostcodes

    End Function

    ''' <summary>
    ''' Adds one postcode number; the number stays a string, so leading zeros are kept. Failures,
    ''' including a duplicate refused by the database, give False.
    ''' </summary>
    Public Shared Function PostcodeInsert(ByVal strNo As String) As Boolean

        Dim xPostcodes As xPostcodesDataSet
        Dim xPostcodesAdapter As xPostcodesDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xPostcodes = New xPostcodesDataSet
        xPostcodesAdapter = New xPostcodesDataAdapter

        Try

            xPostcodes.xPostcodes.AddxPostcodesRow(strNo)
            xPostcodesAdapter.Update(xPostcodes)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xPostcodes.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Replaces the number of the postcode with ID intID; a missing ID or any database error gives
    ''' False.
    ''' </summary>
    Public Shared Function PostcodeUpdate(ByVal intID As Long, _
    ByVal strNo As String) As Boolean

        Dim xPostcodes As xPostcodesDataSet
        Dim xPostcodesAdapter As xPostcodesDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xPostcodes = New xPostcodesDataSet
        xPostcodesAdapter = New xPostcodesDataAdapter

        Try

            xPostcodesAdapter.Fill(xPostcodes, intID)
            ' Only row 0 is touched, which is the row the ID loaded; with no row this line throws
            ' and the Catch returns False.
            xPostcodes.xPostcodes(0).PostcodeNumber = strNo
            xPostcodesAdapter.Update(xPostcodes)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xPostcodes.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

#End Region

#Region "clsState"

    ''' <summary>
    ''' Looks up a state ID by name with LIKE, returning 0 when nothing matches or when anything
    ''' fails, with no log entry.
    ''' </summary>
    Public Shared Function StateGetIDByName(ByVal strName As String) As Long

        Dim StateID As Long = 0
        Dim strSQL As String
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        Try

            ' A % or _ in strName is treated as a pattern, so one input can match several states;
            ' the loop below keeps the last.
            strSQL = "SELECT StateID FROM xStates WHERE StateName LIKE @Name"
            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cmd = New SqlCommand(strSQL, cn)
                cn.Open()
                With cmd
                    .Parameters.AddWithValue("@Name", strName).Value = strName
                End With
                dr = cmd.ExecuteReader()

                'looks for the state id in the return results. 
                'If there are no reluts, then nothing happens.
                'If the state exists in the database, then the 
                'id is extracted.
                While dr.Read()
                    StateID = dr(0)
                End While
                dr.Close()
            End Using

        Catch ex As Exception

        End Try

        Return StateID

    End Function

    ''' <summary>
    ''' Catches, logs and returns like the other ByName readers; on a Fill error the returned
    ''' dataset may be empty.
    ''' </summary>
    Public Shared Function StateGetDatasetByName(ByVal strName As String) As DataSet

        Dim vwStateByName As DataSet

        Try

            vwStateByName = New vwStateByNameDataSet
            Dim vwStateByNameAdapter As New vwStateByNameDataAdapter
            vwStateByNameAdapter.Fill(vwStateByName, strName)

        Catch ex As Exception

            Call clsDbxLoggingError.Insert(Now, ex.Message, _
            "StateGetDatasetByName", ApplicationVariables.g_strMachine)

        End Try

        Return vwStateByName

    End Function

    ''' <summary>
    ''' No Try: errors from Fill are the caller's to handle.
    ''' </summary>
    Public Shared Function StateGetDataset(ByVal strState As String) As DataSet

        Dim vwStates As New vwStatesDataSet
        Dim vwStatesAdapter As vwStatesDataAdapter

        vwStatesAdapter = New vwStatesDataAdapter
        vwStatesAdapter.Fill(vwStates, strState)
        Return vwStates

    End Function

    ''' <summary>
    ''' Loads the state with the given ID from the xStates table dataset.
    ''' </summary>
    Public Shared Function StateGetDatasetByID(ByVal lngID As Long) As DataSet

        Dim xStates As New xStatesDataSet
        Dim xStatesAdapter As xStatesDataAdapter

        xStatesAdapter = New xStatesDataAdapter
        xStatesAdapter.Fill(xStates, lngID)
        Return xStates

    End Function

    ''' <summary>
    ''' Adds a state by name and commits; every exception becomes False and is not logged.
    ''' </summary>
    Public Shared Function StateInsert(ByVal strName As String) As Boolean

        Dim xStates As xStatesDataSet
        Dim xStatesAdapter As xStatesDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xStates = New xStatesDataSet
        xStatesAdapter = New xStatesDataAdapter

        Try

            xStates.xStates.AddxStatesRow(strName)
            xStatesAdapter.Update(xStates)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xStates.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Renames the state with ID intID; no matching row makes the row-0 access fail, and the method
    ''' returns False.
    ''' </summary>
    Public Shared Function StateUpdate(ByVal intID As Long, _
    ByVal strName As String) As Boolean

        Dim xStates As xStatesDataSet
        Dim xStatesAdapter As xStatesDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xStates = New xStatesDataSet
        xStatesAdapter = New xStatesDataAdapter

        Try

            xStatesAdapter.Fill(xStates, intID)
            xStates.xStates(0).StateName = strName
            xStatesAdapter.Update(xStates)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xStates.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

#End Region

#Region "clsCountry"

    ''' <summary>
    ''' Returns the ID of a country whose name matches, or 0. Only CountryName is searched, not the
    ''' country code.
    ''' </summary>
    Public Shared Function CountryGetIDByName(ByVal strName As String) As Long

        Dim CountryID As Long = 0
        Dim strSQL As String
        Dim cmd As SqlCommand
        Dim dr As SqlDataReader

        Try

            ' LIKE means a % or _ in the name acts as a wildcard; the loop below keeps the last
            ' matching row's ID.
            strSQL = "SELECT CountryID FROM xCountries WHERE CountryName LIKE @Name"
            Using cn As New SqlConnection(ApplicationVariables.gConnectionString)
                cmd = New SqlCommand(strSQL, cn)
                cn.Open()
                With cmd
                    .Parameters.AddWithValue("@Name", strName).Value = strName
                End With
                dr = cmd.ExecuteReader()

                'looks for the country id in the return results. 
                'If there are no reluts, then nothing happens.
                'If the country exists in the database, then the 
                'id is extracted.
                While dr.Read()
                    CountryID = dr(0)
                End While
                dr.Close()
            End Using

        Catch ex As Exception

        End Try

        Return CountryID

    End Function

    ''' <summary>
    ''' Logs and swallows failures like the other ByName readers, reading the country-by-name view.
    ''' </summary>
    Public Shared Function CountryGetDatasetByName(ByVal strName As String) As DataSet

        Dim vwCountryByName As DataSet

        Try

            vwCountryByName = New vwCountryByNameDataSet
            Dim vwCountryByNameAdapter As New vwCountryByNameDataAdapter
            vwCountryByNameAdapter.Fill(vwCountryByName, strName)

        Catch ex As Exception

            Call clsDbxLoggingError.Insert(Now, ex.Message, _
            "CountryGetDatasetByName", ApplicationVariables.g_strMachine)

        End Try

        Return vwCountryByName

    End Function

    ''' <summary>
    ''' Passes two filter values to the adapter, code first and name second; swapping the arguments
    ''' still compiles because both are strings.
    ''' </summary>
    Public Shared Function CountryGetDataset(ByVal strCode As String, _
    ByVal strCountry As String) As DataSet

        Dim vwCountries As New vwCountriesDataSet
        Dim vwCountriesAdapter As vwCountriesDataAdapter

        vwCountriesAdapter = New vwCountriesDataAdapter
        vwCountriesAdapter.Fill(vwCountries, strCode, strCountry)
        Return vwCountries

    End Function

    ''' <summary>
    ''' Loads the country with the given ID from the table dataset that the insert and update
    ''' methods write through.
    ''' </summary>
    Public Shared Function CountryGetDatasetByID(ByVal lngID As Long) As DataSet

        Dim xCountries As New xCountriesDataSet
        Dim xCountriesAdapter As xCountriesDataAdapter

        xCountriesAdapter = New xCountriesDataAdapter
        xCountriesAdapter.Fill(xCountries, lngID)
        Return xCountries

    End Function

    ''' <summary>
    ''' The row is built from code then name, in the order AddxCountriesRow takes them; both are
    ''' strings, so a swapped call compiles and stores the values in the wrong columns.
    ''' </summary>
    Public Shared Function CountryInsert(ByVal strCode As String, _
    ByVal strName As String) As Boolean

        Dim xCountries As xCountriesDataSet
        Dim xCountriesAdapter As xCountriesDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xCountries = New xCountriesDataSet
        xCountriesAdapter = New xCountriesDataAdapter

        Try

            xCountries.xCountries.AddxCountriesRow(strCode, strName)
            xCountriesAdapter.Update(xCountries)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xCountries.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Overwrites both the code and the name of country intID, so a caller changing only one must
    ''' pass the current value of the other.
    ''' </summary>
    Public Shared Function CountryUpdate(ByVal intID As Long, _
    ByVal strCode As String, ByVal strName As String) As Boolean

        Dim xCountries As xCountriesDataSet
        Dim xCountriesAdapter As xCountriesDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xCountries = New xCountriesDataSet
        xCountriesAdapter = New xCountriesDataAdapter

        Try

            ' Loads the country row for intID; an unknown ID leaves no row 0 and the method
            ' returns False.
            xCountriesAdapter.Fill(xCountries, intID)
            xCountries.xCountries(0).CountryCode = strCode
            xCountries.xCountries(0).CountryName = strName
            xCountriesAdapter.Update(xCountries)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xCountries.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

#End Region

#Region "clsAddress"

    ''' <summary>
    ''' intCoID arrives as a String and is turned into an Integer by CInt: "42" becomes 42 and "2.5"
    ''' becomes 2 under banker's rounding. Non-numeric text or a value outside the Integer range
    ''' throws, and with no Try that exception reaches the caller.
    ''' </summary>
    Public Shared Function AddressGetDataset(ByVal intCoID As String) As DataSet

        Dim vwAddress As New vwAddressDataSet
        Dim vwAddressAdapter As vwAddressDataAdapter

        vwAddressAdapter = New vwAddressDataAdapter
        vwAddressAdapter.Fill(vwAddress, CInt(intCoID))
        Return vwAddress

    End Function

    ''' <summary>
    ''' Stores one address made of two text lines and five foreign-key IDs. An ID of 0 from a failed
    ''' GetIDByName lookup is passed through unchecked, and only the database can refuse it, which
    ''' shows up as False.
    ''' </summary>
    Public Shared Function AddressInsert(ByVal strLine1 As String, _
    ByVal strLine2 As String, ByVal intTypeID As Long, _
    ByVal intSuburbID As Long, ByVal intStateID As Long, _
    ByVal intPostcodeID As Long, ByVal intCountryID As Long, _
    ByVal intCoID As Long) As Boolean

        Dim xAddress As xAddressesDataSet
        Dim xAddressAdapter As xAddressesDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xAddress = New xAddressesDataSet
        xAddressAdapter = New xAddressesDataAdapter

        Try

            ' Arguments are positional and must follow AddxAddressesRow's column order (type,
            ' suburb, state, postcode, country, company); all are Long, so a swapped pair compiles
            ' silently.
            xAddress.xAddresses.AddxAddressesRow(strLine1, strLine2, _
            intTypeID, intSuburbID, intStateID, intPostcodeID, _
            intCountryID, intCoID)

            ' Update inserts the one new row, and the Commit after it runs only if that succeeds.
            xAddressAdapter.Update(xAddress)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xAddress.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Loads address intAddressD and overwrites all eight fields, so every argument must carry the
    ''' intended final value, not just the changed ones.
    ''' </summary>
    Public Shared Function AddressUpdate(ByVal intAddressD As Long, _
    ByVal strLine1 As String, ByVal strLine2 As String, _
    ByVal intTypeID As Long, ByVal intSuburbID As Long, _
    ByVal intStateID As Long, ByVal intPostcodeID As Long, _
    ByVal intCountryID As Long, ByVal intCoID As Long) As Boolean

        Dim xAddress As xAddressesDataSet
        Dim xAddressAdapter As xAddressesDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xAddress = New xAddressesDataSet
        xAddressAdapter = New xAddressesDataAdapter

        Try

            ' With no row for intAddressD, the first assignment below throws and the method
            ' returns False.
            xAddressAdapter.Fill(xAddress, intAddressD)
            xAddress.xAddresses(0).AddressLine1 = strLine1
            xAddress.xAddresses(0).AddressLine2 = strLine2
            xAddress.xAddresses(0).SuburbID = intSuburbID
            xAddress.xAddresses(0).StateID = intStateID
            xAddress.xAddresses(0).AddressTypeID = intTypeID
            xAddress.xAddresses(0).PostcodeID = intPostcodeID
            xAddress.xAddresses(0).CountryID = intCountryID
            xAddress.xAddresses(0).CompanyID = intCoID
            xAddressAdapter.Update(xAddress)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xAddress.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

#End Region

#Region "clsSalutation"

    ''' <summary>
    ''' Fills every salutation with no filter or Try, so errors propagate to the caller.
    ''' </summary>
    Public Shared Function SalutationGetDataset() As DataSet

        Dim vwSalute As New vwSaluteDataSet
        Dim vwSaluteAdapter As vwSaluteDataAdapter

        vwSaluteAdapter = New vwSaluteDataAdapter
        vwSaluteAdapter.Fill(vwSalute)
        Return vwSalute

    End Function

    ''' <summary>
    ''' Unlike the other ByName readers, this one has no Try, so a Fill failure is thrown to the
    ''' caller instead of being logged.
    ''' </summary>
    Public Shared Function SalutationGetDatasetByName(ByVal strName As String) As DataSet

        Dim vwSaluteByName As New vwSaluteByNameDataSet
        Dim vwSaluteByNameAdapter As vwSaluteByNameDataAdapter

        vwSaluteByNameAdapter = New vwSaluteByNameDataAdapter
        vwSaluteByNameAdapter.Fill(vwSaluteByName, strName)
        Return vwSaluteByName

    End Function

    ''' <summary>
    ''' Adds one salutation and commits; False means the row was not saved for any reason, and the
    ''' reason is not logged.
    ''' </summary>
    Public Shared Function SalutationInsert(ByVal strSalutation As String) As Boolean

        Dim xSalutation As xSalutationDataSet
        Dim xSalutationAdapter As xSalutationDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xSalutation = New xSalutationDataSet
        xSalutationAdapter = New xSalutationDataAdapter

        Try

            xSalutation.xSalutation.AddxSalutationRow(strSalutation)
            xSalutationAdapter.Update(xSalutation)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xSalutation.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Renames salutation intSalutationID; a missing ID or a database error both give False.
    ''' </summary>
    Public Shared Function SalutationUpdate(ByVal intSalutationID As Long, _
    ByVal strSalutation As String) As Boolean

        Dim xSalutation As xSalutationDataSet
        Dim xSalutationAdapter As xSalutationDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xSalutation = New xSalutationDataSet
        xSalutationAdapter = New xSalutationDataAdapter

        Try

            xSalutationAdapter.Fill(xSalutation, intSalutationID)
            xSalutation.xSalutation(0).SalutationName = strSalutation
            xSalutationAdapter.Update(xSalutation)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xSalutation.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' Removes the salutation with ID longID by loading it, marking it deleted and pushing the
    ''' change. A missing ID or any database refusal returns False.
    ''' </summary>
    Public Shared Function SalutationDelete(ByVal longID As Long) As Boolean

        Dim xSalutation As xSalutationDataSet
        Dim xSalutationAdapter As xSalutationDataAdapter
        Dim clsTrans As New DeklaritTransaction

        xSalutation = New xSalutationDataSet
        xSalutationAdapter = New xSalutationDataAdapter

        Try

            xSalutationAdapter.Fill(xSalutation, longID)
            ' Delete only marks the row as Deleted in the dataset; the adapter's Update on the
            ' next line is what removes it from the table.
            xSalutation.xSalutation(0).Delete()
            xSalutationAdapter.Update(xSalutation)
            clsTrans.Commit()
            Return True

        Catch ex As Exception

            Return False

        Finally

            'always dispose of the dataset and retrieve its memory.
            xSalutation.Dispose()
            clsTrans.Dispose()

        End Try

    End Function

#End Region

#Region "clsDefault"

    ''' <summary>
    ''' Loads every defaults row with no filter; with no Try, failures reach the caller.
    ''' </summary>
    Public Shared Function DefaultGetDataset() As DataSet

        Dim xDefaults As New xDefaultsDataSet
        Dim xDefaultsAdapter As xDefaultsDataAdapter

        xDefaultsAdapter = New xDefaultsDataAdapter
        xDefaultsAdapter.Fill(xDefaults)
        Return xDefaults

    End Function

    ''' <summary>
    ''' Looks defaults up through the view by their key string rather than by ID; errors propagate.
    ''' </summary>
    Public Shared Function DefaultGetDatasetByDefaultKey(ByVal strKey As String) As DataSet

        Dim vwDefaults As New vwDefaultsDataSet
        Dim vwDefaultsAdapter As vwDefaultsDataAdapter

        vwDefaultsAdapter = New vwDefaultsDataAdapter
        vwDefaultsAdapter.Fill(vwDefaults, strKey)
        Return vwDefaults

    End Function

    ''' <summary>
    ''' Loads one defaults row by numeric ID from the xDefaults table dataset, the same type
    ''' DefaultGetDataset fills in full.
    ''' </summary>
    Public Shared Function DefaultGetDatasetByDefaultID(ByVal longID As Long) As DataSet

        Dim xDefaults As New xDefaultsDataSet
        Dim xDefaultsAdapter As xDefaultsDataAdapter

        xDefaultsAdapter = New xDefaultsDataAdapter
        xDefaultsAdapter.Fill(xDefaults, longID)
        Return xDefaults

    End Function

#End Region

End Class
