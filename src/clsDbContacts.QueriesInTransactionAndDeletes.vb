Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbContacts

#Region "Public Methods - by DataTable or DataSet"

    ''' <summary>Get all records from a database table into a Datatable.</summary>
    ''' <param name="strOrderBy">Order By columns (no "Order By" keywords are passed, just use a field name or multiple with comma separation.</param>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <param name="aspParams">One or more parameters to be searched on, usually of the form: "@ParameterName = Value"</param>
    ''' <returns>Datatable of records from database.</returns>
    ''' <remarks>Note that using this method, search by like partial string, format parameter name</remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                     ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal ParamArray aspParams() As SqlParameter) _
                                     As clsDtContacts


        Try

            Const strSqlDefault As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts]"

            Dim spParam As SqlParameter
            Dim strSql As String
            Dim lstWhereFields As New List(Of String)

            ' The query text is a constant, so it is copied into a variable before the WHERE and
            ' ORDER BY parts are appended.
            strSql = strSqlDefault

            'Format the WHERE portion of the SQL statement and add parameters in the process
            For Each spParam In aspParams
                ' The column name is taken from the parameter name, so each parameter must be
                ' named "@" plus a Contacts column. A name without the "@" is refused here, and
                ' that ApplicationException is then caught below and wrapped in another one.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                'Values may be null, so check data type of value and determine whether to match on string or null
                If TypeOf spParam.Value Is String Then
                    ' Strings are compared with LIKE, so the caller supplies any wildcards inside
                    ' the value. For example, "@ContactLastName" with the value "Sm%" gives
                    ' "[ContactLastName] LIKE @ContactLastName", which matches every last name
                    ' starting with "Sm". A string with no wildcard characters matches like an
                    ' equality test.
                    lstWhereFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Any value that is not a String, such as a number or a Boolean, is matched
                    ' with "=".
                    lstWhereFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'Create final WHERE section and append to SQL statement
            If lstWhereFields.Count > 0 Then
                ' Several parameters are joined with AND, so a row must satisfy all of them, as in
                ' "WHERE [ContactLastName] LIKE @ContactLastName AND [ContactIsEmployee] =
                ' @ContactIsEmployee". With no parameters the WHERE is left out and every row is
                ' returned.
                strSql &= " WHERE " & Join(lstWhereFields.ToArray, " AND ")
            End If

            'Add Order By
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' When stTransaction is Nothing the command runs outside any transaction. If the
            ' connection has a pending local transaction, that transaction must be passed here or
            ' the query throws.
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'Copy parameters into command
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dtContacts As New clsDtContacts
                    ' Fill opens the connection if it is closed and closes it again afterwards,
                    ' but leaves an already open connection open. When no rows match, the table
                    ' comes back empty rather than Nothing.
                    sdaAdapter.Fill(dtContacts)
                    Return dtContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown as it is, so the general handler below does not
            ' wrap it into an ApplicationException.
            Throw
        Catch ex As Exception
            ' Every other failure, including SQL errors and the parameter-name check above,
            ' reaches the caller as an ApplicationException that holds the original exception as
            ' InnerException.
            Throw New _
                ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function

    ''' <summary>Get single record from a database table into a Datatable.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <param name="lngContactsID">Unique key for table.</param>
    ''' <returns>Datatable of record from database.</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal stTransaction As SqlTransaction, _
                                        ByVal lngContactsID As Long) _
                                        As clsDtContacts

        Try

            Const strSql As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts] WHERE [ContactsID] = @ContactsID"

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' AddWithValue infers the parameter type from the Long, so @ContactsID is sent as
                ' a bigint.
                scmCommand.Parameters.AddWithValue("@ContactsID", lngContactsID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dtContacts As New clsDtContacts
                    ' An id with no matching row gives an empty table rather than an error.
                    sdaAdapter.Fill(dtContacts)
                    Return dtContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function

    ''' <summary>Get single record from a database table into a Datatable.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <param name="lngContactsID">Unique key for table.</param>
    ''' <returns>Datatable of record from database.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
                            ByVal stTransaction As SqlTransaction, _
                            ByVal lngContactsID As Long) _
                                            As clsDtContacts

        Try

            ' The Order By text becomes part of the statement, so it goes through CheckOrderBy
            ' first. This is a Dim rather than a Const because of that call.
            Dim strSql As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts] WHERE [ContactsID] = @ContactsID ORDER BY " & CheckOrderBy(strOrderBy)


            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scmCommand.Parameters.AddWithValue("@ContactsID", lngContactsID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dtContacts As New clsDtContacts
                    sdaAdapter.Fill(dtContacts)
                    Return dtContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetDataTable: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function
    ''' <summary>Get entire database table into a Dataset.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <returns>Dataset from database.</returns>
    ''' <remarks>Creates new Dataset each time called.</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) _
                                      As clsDsContacts

        Try

            ' There is no WHERE clause, so the whole Contacts table is loaded.
            Const strSql As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts]"

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsContacts As New clsDsContacts
                    ' Rows go into the DataSet table named "Contacts". If the DataSet held no
                    ' table of that name, Fill would add a new one.
                    sdaAdapter.Fill(dsContacts, "Contacts")
                    Return dsContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function

    ''' <summary>Get entire database table into a Dataset.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <returns>Dataset from database.</returns>
    ''' <remarks>Creates new Dataset each time called.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction) _
                                      As clsDsContacts

        Try

            ' The Order By text is checked by CheckOrderBy before it is appended. All rows are
            ' returned in that order.
            Dim strSql As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts] ORDER BY " & CheckOrderBy(strOrderBy)

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsContacts As New clsDsContacts
                    sdaAdapter.Fill(dsContacts, "Contacts")
                    Return dsContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function

    ''' <summary>Get matching records from a database table into a Dataset.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <returns>Dataset from database.</returns>
    ''' <remarks>Creates new Dataset each time called.</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) _
                                      As clsDsContacts

        Try

            Const strSqlDefault As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts]"

            Dim spParam As SqlParameter
            Dim strSql As String
            Dim lstWhereFields As New List(Of String)

            strSql = strSqlDefault

            'Format the WHERE portion of the SQL statement and add parameters in the process
            For Each spParam In aspParams
                ' The same "@" rule applies here, because the column name is derived from the
                ' parameter name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Unlike the Like methods, every parameter here is matched with "=", strings
                ' included. A value such as "Sm%" therefore matches only a stored value holding
                ' that literal text.
                lstWhereFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            'Create final WHERE section and append to SQL statement
            If lstWhereFields.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhereFields.ToArray, " AND ")
            End If

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'Copy parameters into command
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsContacts As New clsDsContacts
                    sdaAdapter.Fill(dsContacts, "Contacts")
                    Return dsContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function

    ''' <summary>Get matching records from a database table into a Dataset.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <returns>Dataset from database.</returns>
    ''' <remarks>Creates new Dataset each time called.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) _
                                      As clsDsContacts

        Try

            Const strSqlDefault As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts]"

            Dim spParam As SqlParameter
            Dim strSql As String
            Dim lstWhereFields As New List(Of String)

            strSql = strSqlDefault

            'Format the WHERE portion of the SQL statement and add parameters in the process
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Every value, strings included, is matched with "=" before the sort is added.
                lstWhereFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            'Create final WHERE section and append to SQL statement
            If lstWhereFields.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhereFields.ToArray, " AND ")
            End If
            'Add Sort
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'Copy parameters into command
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsContacts As New clsDsContacts
                    sdaAdapter.Fill(dsContacts, "Contacts")
                    Return dsContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function
    ''' <summary>Get matching records from a database table into a Dataset.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <returns>Dataset from database.</returns>
    ''' <remarks>Creates new Dataset each time called.</remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) _
                                      As clsDsContacts

        Try

            Const strSqlDefault As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts]"

            Dim spParam As SqlParameter
            Dim strSql As String
            Dim lstWhereFields As New List(Of String)

            strSql = strSqlDefault

            'Format the WHERE portion of the SQL statement and add parameters in the process
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                'Values may be null, so check data type of value and determine whether to match on string or null
                If TypeOf spParam.Value Is String Then
                    ' String values use LIKE with wildcards supplied by the caller, and all other
                    ' values use "=".
                    lstWhereFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'Create final WHERE section and append to SQL statement
            If lstWhereFields.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhereFields.ToArray, " AND ")
            End If

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'Copy parameters into command
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsContacts As New clsDsContacts
                    sdaAdapter.Fill(dsContacts, "Contacts")
                    Return dsContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function
    ''' <summary>Get matching records from a database table into a Dataset.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <returns>Dataset from database.</returns>
    ''' <remarks>Creates new Dataset each time called.</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal ParamArray aspParams() As SqlParameter) _
                                      As clsDsContacts

        Try

            Const strSqlDefault As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts]"

            Dim spParam As SqlParameter
            Dim strSql As String
            Dim lstWhereFields As New List(Of String)

            strSql = strSqlDefault

            'Format the WHERE portion of the SQL statement and add parameters in the process
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                'Values may be null, so check data type of value and determine whether to match on string or null
                If TypeOf spParam.Value Is String Then
                    ' String values use LIKE with wildcards supplied by the caller, and all other
                    ' values use "=". The sort is appended after the WHERE part.
                    lstWhereFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'Create final WHERE section and append to SQL statement
            If lstWhereFields.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhereFields.ToArray, " AND ")
            End If
            'Add Sort
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            ' When a local transaction is pending on the connection, stTransaction must be that
            ' transaction.
            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'Copy parameters into command
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsContacts As New clsDsContacts
                    sdaAdapter.Fill(dsContacts, "Contacts")
                    Return dsContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function

    ''' <summary>Get single record from a database table into a Dataset.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <param name="lngContactsID">Unique key for table.</param>
    ''' <returns>Dataset of record from database.</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal stTransaction As SqlTransaction, _
                                      ByVal lngContactsID As Long) _
                                      As clsDsContacts

        Try

            Const strSql As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts] WHERE [ContactsID] = @ContactsID"

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' @ContactsID is sent as a bigint inferred from the Long, and a missing id leaves
                ' the Contacts table empty.
                scmCommand.Parameters.AddWithValue("@ContactsID", lngContactsID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsContacts As New clsDsContacts
                    sdaAdapter.Fill(dsContacts, "Contacts")
                    Return dsContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetDataSet: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function

    ''' <summary>Get single record from a database table into a Dataset.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <param name="lngContactsID">Unique key for table.</param>
    ''' <returns>Dataset of record from database.</returns>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal lngContactsID As Long) _
                                     As clsDsContacts

        Try

            Const strSql As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts] WHERE [ContactsID] = @ContactsID"

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                ' This looks up by id only. When no row has that id, the returned DataSet has an
                ' empty Contacts table.
                scmCommand.Parameters.AddWithValue("@ContactsID", lngContactsID)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsContacts As New clsDsContacts
                    sdaAdapter.Fill(dsContacts, "Contacts")
                    Return dsContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetRecord: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function

    ''' <summary>Get single record from a database table into a Dataset.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <returns>Dataset of record from database.</returns>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal ParamArray aspParams() As SqlParameter) _
                                     As clsDsContacts

        Try

            Const strSqlDefault As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts]"

            Dim spParam As SqlParameter
            Dim strSql As String
            Dim lstWhereFields As New List(Of String)

            strSql = strSqlDefault

            'Format the WHERE portion of the SQL statement and add parameters in the process
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Nothing limits the result to one row. Every row matching all the parameters is
                ' returned, and with no parameters the whole table comes back.
                lstWhereFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            'Create final WHERE section and append to SQL statement
            If lstWhereFields.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhereFields.ToArray, " AND ")
            End If

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'Copy parameters into command
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsContacts As New clsDsContacts
                    sdaAdapter.Fill(dsContacts, "Contacts")
                    Return dsContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetRecord: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function

    ''' <summary>Get single record from a database table into a Dataset.</summary>
    ''' <param name="scConnection">Connection</param>
    ''' <param name="stTransaction">Transaction (Optional)</param>
    ''' <returns>Dataset of record from database.</returns>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
                                     ByVal stTransaction As SqlTransaction, _
                                     ByVal ParamArray aspParams() As SqlParameter) _
                                     As clsDsContacts

        Try

            Const strSqlDefault As String = "SELECT [ContactsID], " & _
                        "[ContactFirstName], " & _
                        "[ContactLastName], " & _
                        "[ContactIsEmployee], " & _
                        "[ContactBarcode] " & _
                        "FROM [Contacts]"

            Dim spParam As SqlParameter
            Dim strSql As String
            Dim lstWhereFields As New List(Of String)

            strSql = strSqlDefault

            'Format the WHERE portion of the SQL statement and add parameters in the process
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                'Values may be null, so check data type of value and determine whether to match on string or null
                If TypeOf spParam.Value Is String Then
                    ' Because string values use LIKE, a wildcard in a value can match several
                    ' rows, and all of them are returned.
                    lstWhereFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhereFields.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            'Create final WHERE section and append to SQL statement
            If lstWhereFields.Count > 0 Then
                strSql &= " WHERE " & Join(lstWhereFields.ToArray, " AND ")
            End If

            Using scmCommand As New SqlCommand(strSql, scConnection, stTransaction)
                'Copy parameters into command
                scmCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(scmCommand)
                    Dim dsContacts As New clsDsContacts
                    sdaAdapter.Fill(dsContacts, "Contacts")
                    Return dsContacts
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New _
                ApplicationException("clsDbContacts.GetRecord: Error retrieving data from table ""Contacts"": " & _
                                     ex.Message, ex)
        End Try

    End Function

    ''' <summary>Checks that an Order By list holds only column names, brackets, commas and sort keywords.</summary>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' A null or empty value skips the pattern check and is returned unchanged. Any other value
        ' may hold only letters, digits, underscores, whitespace, square brackets, commas and
        ' dots. So "[ContactLastName] DESC, ContactFirstName" passes, while a value holding a
        ' quote, semicolon, hyphen or parenthesis throws.
        If Not String.IsNullOrEmpty(strOrderBy) AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],.]*$") Then
            Throw New ApplicationException("Invalid Order By clause: " & strOrderBy)
        End If
        Return strOrderBy
    End Function

#End Region

#Region "Deletes"

    Friend Shared Sub Delete(ByVal lngContactsID As Long)

        Try

            Dim strSql As String = "DELETE FROM [Contacts] WHERE [ContactsID] = @ContactsID"

            ' This overload opens its own connection from gConnectionString. The delete therefore
            ' commits at once and cannot join a caller's transaction.
            Using scConnection As New SqlConnection(gConnectionString)
                ' The connection must be open before ExecuteNonQuery runs, because a command does
                ' not open its connection.
                scConnection.Open()
                Using scmCommand As New SqlCommand(strSql, scConnection)
                    scmCommand.Parameters.AddWithValue("@ContactsID", lngContactsID)
                    ' The count of affected rows is ignored, so deleting an id that does not exist
                    ' completes without error.
                    scmCommand.ExecuteNonQuery()
                End Using
                scConnection.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.Delete: Error deleting data from table ""Contacts"": " & _
                                           ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' The connection must already be open, since ExecuteNonQuery does not open it. No transaction
    ''' is attached to the command, so a connection with a pending local transaction makes this call
    ''' throw.
    ''' </summary>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal lngContactsID As Long)

        Try

            Dim strSql As String = "DELETE FROM [Contacts] WHERE [ContactsID] = @ContactsID"

            Using scmCommand As New SqlCommand(strSql, scConnection)
                scmCommand.Parameters.AddWithValue("@ContactsID", lngContactsID)
                scmCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbContacts.Delete: Error deleting data from table ""Contacts"": " & _
                                           ex.Message, ex)
        End Try

    End Sub

#End Region

End Class
