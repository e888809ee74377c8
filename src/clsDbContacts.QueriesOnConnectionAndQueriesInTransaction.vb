' Reads rows of the Contacts table into the typed containers clsDsContacts, clsDtContacts and
' clsDrContacts. Each method builds one SELECT over the same five columns, runs it through a
' SqlDataAdapter and returns the filled result. GetDataSetSort, GetRecord and GetRecordLike take
' only a connection, while GetDataRow, GetDataRowLike and the GetDataTable methods also take a
' SqlTransaction so they can read inside work the caller has already begun. Filters come either
' from a single ContactsID key or from SqlParameters whose names, minus the @, serve as column
' names joined with AND; the Like variants compare string values with LIKE. Sort text is screened
' against a character pattern before it is appended after ORDER BY, and failures other than a
' thread abort are rewrapped as ApplicationException with the original kept as the inner
' exception.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

''' --------------------------------------------------------------------------------------------
''' <summary>
''' Data base structure for table contacts.
''' </summary>
''' --------------------------------------------------------------------------------------------

Partial Friend NotInheritable Class clsDbContacts
    ''' ********************************************************************************************
    ''' <summary>
    ''' retrieve records.
    ''' </summary>
    ''' <param name="strOrderBy">order by clause text</param>
    ''' <param name="scConnection">SqlClient SqlConnection</param>
    ''' <param name="lngContactsID">unique key value for the record.</param>
    ''' <returns>clsDsContacts</returns>
    ''' <remarks>
    ''' Retrieve records from the table using strOrderBy as order by field.
    ''' </remarks>
    ''' ********************************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
                                          ByVal lngContactsID As Long) As clsDsContacts
        Try
            ' Sort text cannot be passed as a parameter, so it is screened before being
            ' concatenated. The pattern accepts only word characters (letters, digits,
            ' underscore), whitespace, square brackets, commas and dots. So "[ContactLastName]
            ' DESC, ContactsID" passes, while text holding a quote, semicolon, parenthesis or
            ' hyphen throws here and is rewrapped by the catch below. Nothing is turned into an
            ' empty string first so the match itself does not fail on a null reference.
            If Not Regex.IsMatch(If(strOrderBy, String.Empty), "^[\w\s\[\],\.]*$") Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            ' The key filter is fixed and only the sort column list varies, so the result holds
            ' the rows for lngContactsID in the requested order, or none.
            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts] WHERE [ContactsID] = @ContactsID ORDER BY " & strOrderBy
            ' The command runs on the caller's connection with no transaction; SqlClient refuses
            ' such a command while the connection has a pending local transaction, so callers
            ' inside a transaction need the overloads that take stTransaction.
            Using cmdSelect As New SqlCommand(strSql, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, giving a bigint
                ' parameter whose value travels separately from the SQL text.
                cmdSelect.Parameters.AddWithValue("@ContactsID", lngContactsID)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New clsDsContacts
                    ' Fill opens the connection itself when it is closed and closes it again
                    ' afterwards, but leaves an already open connection open; the rows go into the
                    ' dataset's table named Contacts.
                    daSelect.Fill(dsData, "Contacts")
                    ' Returning inside the Using blocks still disposes the command and adapter
                    ' first; the dataset is created outside any Using, so the caller receives it
                    ' intact.
                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            ' A thread abort is passed on unchanged rather than wrapped, so code watching for
            ' aborts still sees its own exception type.
            Throw
        Catch exErr As Exception
            ' Every other failure, including the sort-text check above, becomes an
            ' ApplicationException whose message adds a label and the table name and whose
            ' InnerException keeps the original error and its stack.
            Throw New ApplicationException("clsDbContacts.GetDataSet: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
    End Function

    ''' ********************************************************************************************
    ''' <summary>
    ''' retrieve selected record.
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection</param>
    ''' <param name="lngContactsID">unique key value for the record.</param>
    ''' <returns>clsDsContacts</returns>
    ''' <remarks>
    ''' Retrieves the record specified by the unique key.
    ''' </remarks>
    ''' ********************************************************************************************
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
            ByVal lngContactsID As Long) As clsDsContacts

        Try
            ' Same fetch as GetDataSetSort without the sort step; an unmatched key yields an empty
            ' Contacts table in the dataset rather than Nothing or an error.
            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts] " & _
            "WHERE [ContactsID] = @ContactsID"

            Using cmdSelect As New SqlCommand(strSql, scConnection)
                cmdSelect.Parameters.AddWithValue("@ContactsID", lngContactsID)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New clsDsContacts
                    ' The adapter follows the same connection rule as in GetDataSetSort: a closed
                    ' connection is opened and closed again around this single read.
                    daSelect.Fill(dsData, "Contacts")
                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetRecord: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
    End Function

    ''' ********************************************************************************************
    ''' <summary>
    ''' retrieve record(s) as specified.
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection</param>
    ''' <param name="aspParams">array of SqlParameters</param>
    ''' <returns>clsDsContacts</returns>
    ''' <remarks>
    ''' SqlParameters specify the selection criteria.
    ''' </remarks>
    ''' ********************************************************************************************
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsContacts

        Try
            ' Collects one condition per parameter; the WHERE clause is built from the parameter
            ' names themselves, so each parameter acts both as a column selector and as the value
            ' to match.
            Dim arlWhereParams As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts]"

            ' If the caller passes Nothing instead of an array, this loop throws and the catch
            ' below rewraps the error; calling with no parameters at all gives an empty array
            ' instead.
            For Each spParam In aspParams
                ' Each name must begin with @ so that the same string can be the placeholder in
                ' the SQL and, once stripped, the column name.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name " & _
                "missing leading '@'. Parameter: " & spParam.ParameterName)
                ' The name with its @ removed becomes the bracketed column, e.g. @ContactLastName
                ' yields [ContactLastName] = @ContactLastName. Trim removes @ from both ends, and
                ' a name that is not a Contacts column fails at the server and is rewrapped.
                arlWhereParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            ' Conditions are joined with AND, so @ContactFirstName plus @ContactIsEmployee gives
            ' WHERE [ContactFirstName] = @ContactFirstName AND [ContactIsEmployee] =
            ' @ContactIsEmployee; with no parameters there is no WHERE and every row is read.
            If arlWhereParams.Count > 0 Then strSql &= " WHERE " & Join(arlWhereParams.ToArray, " AND ")

            Using cmdSelect As New SqlCommand(strSql, scConnection)
                ' The caller's own SqlParameter objects are attached, so their names match the
                ' placeholders written above exactly, since the loop reused each ParameterName.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New clsDsContacts
                    daSelect.Fill(dsData, "Contacts")
                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetRecord: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
    End Function

    ''' ********************************************************************************************
    ''' <summary>
    ''' retrieve record(s) as specified.
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection</param>
    ''' <param name="aspParams">array of SqlParameters</param>
    ''' <returns>clsDsContacts</returns>
    ''' <remarks>
    ''' SqlParameters specify the selection criteria.
    ''' </remarks>
    ''' ********************************************************************************************
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
            ByVal ParamArray aspParams() As SqlParameter) As clsDsContacts

        Try
            ' Same as the parameter-based GetRecord except that string values are compared with
            ' LIKE, so the caller can put SQL wildcards in the value.
            Dim arlWhereParams As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name " & _
                "missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only the runtime type of Value chooses the operator. A String "Sm%" on
                ' @ContactLastName gives [ContactLastName] LIKE @ContactLastName and matches names
                ' starting with Sm. A Long, Boolean, Nothing or other non-string value keeps =. No
                ' wildcards are added here, so a string without any behaves close to an exact
                ' comparison.
                If TypeOf spParam.Value Is String Then
                    arlWhereParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arlWhereParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If arlWhereParams.Count > 0 Then strSql &= " WHERE " & Join(arlWhereParams.ToArray, " AND ")

            Using cmdSelect As New SqlCommand(strSql, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsData As New clsDsContacts
                    daSelect.Fill(dsData, "Contacts")
                    Return dsData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetRecord: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
    End Function

    ''' ********************************************************************************************
    ''' <summary>
    ''' get first record.
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection</param>
    ''' <param name="stTransaction">SqlClient SqlTransaction</param>
    ''' <returns>clsDrContacts</returns>
    ''' <remarks>
    ''' Get the first record from the table.
    ''' </remarks>
    ''' ********************************************************************************************
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction) As clsDrContacts

        ' Starts as Nothing so that an empty table returns Nothing to the caller instead of a row.
        Dim dr As clsDrContacts = Nothing
        Try
            ' No WHERE or ORDER BY is applied, so the whole table is read and which row comes back
            ' first is left to the order the server returns.
            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts]"

            ' Passing stTransaction lets the read run on a connection with a pending local
            ' transaction and see that transaction's own uncommitted changes; Nothing is accepted
            ' when no transaction is open.
            Using cmdSelect As New SqlCommand(strSql, scConnection, stTransaction)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    ' The typed table is filled directly rather than through a dataset. Its rows
                    ' must be clsDrContacts for the cast below to succeed, and a failed cast is
                    ' rewrapped like any other error.
                    Using dt As New clsDtContacts
                        daSelect.Fill(dt)
                        If dt.Rows.Count > 0 Then
                            ' Only row 0 is kept; any further rows read into the table are
                            ' ignored.
                            dr = CType(dt.Rows(0), clsDrContacts)
                        End If
                    End Using
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetDataRow: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
        ' Reached only when no exception escaped; returns the first row or Nothing.
        Return dr
    End Function

    ''' <summary>
    ''' Finds the first row matching every parameter by equality inside stTransaction, returning
    ''' Nothing when none matches. The WHERE clause is built from parameter names as in GetRecord.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                                ByVal stTransaction As SqlTransaction, _
                                                ByVal ParamArray aspParams() As SqlParameter) As clsDrContacts
        Dim drData As clsDrContacts = Nothing
        Try
            Dim arlWhereParams As New List(Of String)
            Dim spParam As SqlParameter

            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name " & _
                "missing leading '@'. Parameter: " & spParam.ParameterName)
                ' As elsewhere, @ContactsID becomes [ContactsID] = @ContactsID; the @ check runs
                ' first, so a bad name stops here before any SQL is sent.
                arlWhereParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam

            If arlWhereParams.Count > 0 Then strSql &= " WHERE " & Join(arlWhereParams.ToArray, " AND ")

            Using cmdSelect As New SqlCommand(strSql, scConnection, stTransaction)
                ' Several rows can match when the parameters do not form a unique key; the check
                ' below keeps only the first one returned.
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    Using dtData As New clsDtContacts
                        daSelect.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            drData = CType(dtData.Rows(0), clsDrContacts)
                        End If
                    End Using
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetDataRow: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
        Return drData
    End Function

    ''' <summary>
    ''' Transactional counterpart of GetRecordLike that keeps only the first matching row. Strings
    ''' use LIKE and all other values use =, and no match returns Nothing.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                                    ByVal stTransaction As SqlTransaction, _
                                                    ByVal ParamArray aspParams() As SqlParameter) As clsDrContacts

        Dim drData As clsDrContacts = Nothing
        Try
            Dim arlWhereParams As New List(Of String)
            Dim spParam As SqlParameter

            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts]"

            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name " & _
                "missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example, @ContactBarcode with the String value "12%" takes the LIKE branch,
                ' while the same parameter holding a non-string value takes = and needs an exact
                ' match.
                If TypeOf spParam.Value Is String Then
                    arlWhereParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arlWhereParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam

            If arlWhereParams.Count > 0 Then strSql &= " WHERE " & Join(arlWhereParams.ToArray, " AND ")

            Using cmdSelect As New SqlCommand(strSql, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    Using dtData As New clsDtContacts
                        daSelect.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            ' As in the other GetDataRow overloads, the cast needs the typed
                            ' table's rows to be clsDrContacts.
                            drData = CType(dtData.Rows(0), clsDrContacts)
                        End If
                    End Using
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetDataRow: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
        Return drData
    End Function

    ''' <summary>
    ''' Key lookup inside stTransaction returning the single clsDrContacts for lngContactsID, or
    ''' Nothing when no row has that key.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
            ByVal stTransaction As SqlTransaction, _
            ByVal lngContactsID As Long) As clsDrContacts

        Dim dr As clsDrContacts = Nothing
        Try
            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts] " & _
            "WHERE [ContactsID] = @ContactsID"

            Using cmdSelect As New SqlCommand(strSql, scConnection, stTransaction)
                ' The key travels as a bigint parameter inferred from the Long, exactly as in
                ' GetRecord, so both lookups filter the same way.
                cmdSelect.Parameters.AddWithValue("@ContactsID", lngContactsID)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    Using dt As New clsDtContacts
                        daSelect.Fill(dt)
                        If dt.Rows.Count > 0 Then
                            dr = CType(dt.Rows(0), clsDrContacts)
                        End If
                    End Using
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetDataRow: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
        Return dr
    End Function


    ''' ********************************************************************************************
    ''' <summary>
    ''' get all the records.
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection</param>
    ''' <param name="stTransaction">SqlClient SqlTransaction</param>
    ''' <returns>clsDtContacts</returns>
    ''' <remarks>
    ''' Get all the records from the table.
    ''' </remarks>
    ''' ********************************************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) As clsDtContacts

        Try
            ' Reads every row of Contacts in server order into a new clsDtContacts; with no rows,
            ' an empty table is returned rather than Nothing.
            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts]"
            Using cmdSelect As New SqlCommand(strSql, scConnection, stTransaction)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    ' Unlike in the GetDataRow methods, the table is not in a Using, because it is
                    ' the result handed to the caller.
                    Dim dtData As New clsDtContacts
                    daSelect.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetDataTable: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
    End Function

    ''' ********************************************************************************************
    ''' <summary>
    ''' get all records, sorted.
    ''' </summary>
    ''' <param name="strOrderBy">Order by clause text</param>
    ''' <param name="scConnection">SqlClient SqlConnection</param>
    ''' <param name="stTransaction">SqlClient SqlTransaction</param>
    ''' <returns>clsDtContacts</returns>
    ''' <remarks>
    ''' Get all the records from the table, sorted by strOrderBy.
    ''' </remarks>
    ''' ********************************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) As clsDtContacts
        Try
            ' Same screening as in GetDataSetSort. Here the sort text is the only thing after
            ' FROM, so "ContactLastName, ContactFirstName" makes the statement end FROM [Contacts]
            ' ORDER BY ContactLastName, ContactFirstName.
            If Not Regex.IsMatch(If(strOrderBy, String.Empty), "^[\w\s\[\],\.]*$") Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts] ORDER BY " & strOrderBy
            Using cmdSelect As New SqlCommand(strSql, scConnection, stTransaction)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtData As New clsDtContacts
                    daSelect.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetDataTable: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
    End Function

    ''' ********************************************************************************************
    ''' <summary>
    ''' get selected record(s).
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection</param>
    ''' <param name="stTransaction">SqlClient SqlTransaction</param>
    ''' <param name="aspParams">params array of Sql Parameters</param>
    ''' <returns>clsDtContacts</returns>
    ''' <remarks>
    ''' Get record(s) specified by the Sql Parameters
    ''' </remarks>
    ''' ********************************************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtContacts
        Try
            ' Returns every row matching all parameters by equality, read inside stTransaction;
            ' with no parameters it reads the whole table like the parameterless overload.
            Dim arlWhereParams As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name " & _
                "missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Each parameter contributes one equality condition, named by stripping its
                ' leading @.
                arlWhereParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            ' Multiple conditions are joined with AND, so every one must hold for a row to be
            ' returned.
            If arlWhereParams.Count > 0 Then strSql &= " WHERE " & Join(arlWhereParams.ToArray, " AND ")
            Using cmdSelect As New SqlCommand(strSql, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtData As New clsDtContacts
                    daSelect.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetDataTable: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
    End Function

    ''' ********************************************************************************************
    ''' <summary>
    ''' get selected record(s) - sorted.
    ''' </summary>
    ''' <param name="strOrderBy">Order by field for sorting.</param>
    ''' <param name="scConnection">SqlClient SqlConnection</param>
    ''' <param name="stTransaction">SqlClient SqlTransaction</param>
    ''' <param name="aspParams">params array of Sql Parameters</param>
    ''' <returns>clsDtContacts</returns>
    ''' <remarks>
    ''' Get record(s) specified by the Sql Parameters, sort using strOrderBy
    ''' </remarks>
    ''' ********************************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtContacts
        Try
            ' Combines the equality filter of the parameter-based GetDataTable with the sort
            ' screening of GetDataTableSort in one statement.
            Dim arlWhereParams As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name " & _
                "missing leading '@'. Parameter: " & spParam.ParameterName)
                arlWhereParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next spParam
            If arlWhereParams.Count > 0 Then strSql &= " WHERE " & Join(arlWhereParams.ToArray, " AND ")
            ' The sort text is checked only after the WHERE clause is built, so a bad parameter
            ' name is reported before bad sort text.
            If Not Regex.IsMatch(If(strOrderBy, String.Empty), "^[\w\s\[\],\.]*$") Then Throw New ApplicationException("Invalid order by clause: " & strOrderBy)
            ' ORDER BY always follows any WHERE clause, e.g. WHERE [ContactIsEmployee] =
            ' @ContactIsEmployee ORDER BY ContactLastName; with no parameters only the sort is
            ' applied.
            strSql &= " ORDER BY " & strOrderBy
            Using cmdSelect As New SqlCommand(strSql, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtData As New clsDtContacts
                    daSelect.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetDataTable: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
    End Function

    ''' <summary>
    ''' Returns every row matching the parameters inside stTransaction, with string values compared
    ''' by LIKE and others by =. Unlike GetDataRowLike, all matches are kept rather than only the
    ''' first.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDtContacts

        Try
            Dim arlWhereParams As New List(Of String)
            Dim spParam As SqlParameter
            Dim strSql As String = "SELECT " & _
            "[ContactsID], " & _
            "[ContactFirstName], " & _
            "[ContactLastName], " & _
            "[ContactIsEmployee], " & _
            "[ContactBarcode] " & _
            "FROM [Contacts]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name " & _
                "missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A Nothing or DBNull Value is not a String, so it takes the = branch.
                If TypeOf spParam.Value Is String Then
                    arlWhereParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    arlWhereParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next spParam
            ' With no parameters this reads the whole table, the same as the parameterless
            ' GetDataTable.
            If arlWhereParams.Count > 0 Then strSql &= " WHERE " & Join(arlWhereParams.ToArray, " AND ")
            Using cmdSelect As New SqlCommand(strSql, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using daSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtData As New clsDtContacts
                    daSelect.Fill(dtData)
                    Return dtData
                End Using
            End Using
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch exErr As Exception
            Throw New ApplicationException("clsDbContacts.GetDataTable: " & _
            "Error retrieving data from table ""Contacts"": " & exErr.Message, exErr)
        End Try
    End Function


End Class
