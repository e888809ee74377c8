Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxContacts

#Region "Public shared methods"

    ''' <summary>
    ''' Returns a filled DataSet for table (or view) "xContacts"
    ''' </summary>
    ''' <returns>DataSet (clsDsxContacts) containing Contact data</returns>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal lngContactID As Long) As clsDsxContacts

        ' This command has no transaction, so the call fails if the connection has a pending local
        ' transaction. The overloads taking a SqlTransaction are needed in that case.
        Dim strSql As String               'SQL command
        Dim dsxContacts As clsDsxContacts        'Typed data set

        ' Any failure below leaves as an ApplicationException that names this method and carries
        ' the original error as InnerException; only a thread abort passes through unwrapped.
        Try


            'SQL command
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts] " & _
                "WHERE [ContactID] = @ContactID"

            'Initialize command object
            Using scCommand As New SqlCommand(strSql, scConnection)
                ' AddWithValue infers the SQL type from the Long, so the identifier is sent as
                ' bigint.
                scCommand.Parameters.AddWithValue("@ContactID", lngContactID)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Initialize typed data set
                    dsxContacts = New clsDsxContacts

                    'Fill typed data set
                    sdaAdapter.Fill(dsxContacts, "xContacts")

                End Using 'sdaAdapter

            End Using 'scCommand

            ' No match still yields a data set whose "xContacts" table is empty, never Nothing.
            Return dsxContacts

        Catch exThread As System.Threading.ThreadAbortException
            ' Rethrown as is, so the general handler below does not wrap a thread abort in an
            ' ApplicationException.
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetDataSet: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetDataSet (1 overload)

    ''' <summary>
    ''' strOrderBy is spliced into the SQL text, so it goes through CheckOrderBy before the command
    ''' is built. An invalid clause throws and is rethrown wrapped by the handler below.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                         ByVal scConnection As SqlConnection, _
                         ByVal lngContactID As Long) _
                         As clsDsxContacts

        ' Fill opens a closed connection and closes it again afterwards. A connection that was
        ' already open stays open.
        Dim strSql As String               'SQL command
        Dim dsxContacts As clsDsxContacts        'Typed data set

        Try

            'SQL command
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts] " & _
                "WHERE [ContactID] = @ContactID " & _
                "ORDER BY " & CheckOrderBy(strOrderBy)

            'Initialize command object
            Using scCommand As New SqlCommand(strSql, scConnection)
                ' Same bigint parameter as GetDataSet; the sort only orders the rows that carry
                ' this identifier.
                scCommand.Parameters.AddWithValue("@ContactID", lngContactID)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Initialize typed data set
                    dsxContacts = New clsDsxContacts

                    'Fill typed data set
                    sdaAdapter.Fill(dsxContacts, "xContacts")

                End Using 'sdaAdapter

            End Using 'scCommand

            Return dsxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetDataSet: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetDataSetSort (1 overload)

    ''' <summary>
    ''' Returns a filled DataSet for table (or view) "xContacts"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object to be used for data retrieval</param>
    ''' <returns>DataSet (clsDsxContacts) containing requested data</returns>
    ''' <remarks>Triggers error-handling mechanism. Any error is re-thrown, typically to be handled by caller.</remarks>
    Friend Shared Function GetRecord( _
                                ByVal scConnection As SqlConnection, _
                                   ByVal lngContactID As Long) _
                                   As clsDsxContacts



        ' Same query and result shape as GetDataSet for one identifier. An unknown identifier
        ' gives an empty table.
        Dim strSql As String               'SQL command
        Dim dsxContacts As clsDsxContacts        'Typed data set

        Try


            'SQL command
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts] " & _
                "WHERE [ContactID] = @ContactID"

            'Initialize command object
            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.AddWithValue("@ContactID", lngContactID)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Initialize typed data set
                    dsxContacts = New clsDsxContacts

                    'Fill typed data set
                    sdaAdapter.Fill(dsxContacts, "xContacts")

                End Using 'sdaAdapter

            End Using 'scCommand
            'scCommand disposed

            Return dsxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetRecord: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetRecord (1 overload)

    ''' <summary>
    ''' Returns a filled DataSet for table (or view) "xContacts"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object to be used for data retrieval</param>
    ''' <param name="aspParams">Array of SqlParameter objects to filter results</param>
    ''' <returns>DataSet (clsDsxContacts) containing requested data</returns>
    ''' <remarks>Triggers error-handling mechanism. Any error is re-thrown, typically to be handled by caller.</remarks>
    Friend Shared Function GetRecord( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsxContacts

        ' Parameter names double as column names. "@CompanyID" becomes the condition "[CompanyID]
        ' = @CompanyID", and several conditions are joined with AND.
        Dim lstWhere As New List(Of String)   'Individual WHERE clauses
        Dim strSql As String               'SQL command
        Dim dsxContacts As clsDsxContacts        'Typed data set

        Try

            'SQL command
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts]"

            ' With no parameters the loop adds nothing, no WHERE is appended and every row of
            ' xContacts is returned.
            For Each spParam As SqlParameter In aspParams

                ' The leading '@' is required because the same name serves as the SQL placeholder.
                ' A name without it throws before any SQL is sent.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                End If

                'Add WHERE clause to list
                '   - Assume equality
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next 'spParam

            'Add individual WHERE clauses to SQL statement
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Initialize command object
            Using scCommand As New SqlCommand(strSql, scConnection)

                'Add SQL parameters
                scCommand.Parameters.AddRange(aspParams)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Initialize typed data set
                    dsxContacts = New clsDsxContacts

                    'Fill typed data set
                    sdaAdapter.Fill(dsxContacts, "xContacts")

                End Using 'sdaAdapter

            End Using 'scCommand

            ' The data set is returned even when no row matched.
            Return dsxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetRecord: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetRecord (1 overload)

    ''' <summary>
    ''' Returns a filled DataSet for table (or view) "xContacts"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object to be used for data retrieval</param>
    ''' <param name="aspParams">Array of SqlParameter objects to filter results</param>
    ''' <returns>DataSet (clsDsxContacts) containing requested data</returns>
    ''' <remarks>Triggers error-handling mechanism. Any error is re-thrown, typically to be handled by caller.</remarks>
    Friend Shared Function GetRecordLike( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDsxContacts

        ' Like GetRecord, but String values are matched with LIKE instead of =.
        Dim lstWhere As New List(Of String)   'Individual WHERE clauses
        Dim strSql As String               'SQL command
        Dim dsxContacts As clsDsxContacts        'Typed data set

        Try

            'SQL command
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts]"

            ' Each parameter name must also be a column of xContacts. An unknown column fails on
            ' the server and comes back wrapped by the handler below.
            For Each spParam As SqlParameter In aspParams

                ' Only a String value selects LIKE; numbers, booleans, dates and DBNull keep =.
                ' The value itself is the pattern, so "Sm%" matches every value starting with
                ' "Sm", and %, _ or [ inside a value act as wildcards.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ElseIf TypeOf spParam.Value Is String Then
                    'Add WHERE clause to list
                    '   - Use "LIKE" for string comparisons
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)


                Else
                    'Add WHERE clause to list
                    '   - Assume equality for all other datatypes
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)


                End If


            Next 'spParam

            'Add individual WHERE clauses to SQL statement
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Initialize command object
            Using scCommand As New SqlCommand(strSql, scConnection)

                'Add SQL parameters
                scCommand.Parameters.AddRange(aspParams)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Initialize typed data set
                    dsxContacts = New clsDsxContacts

                    'Fill typed data set
                    sdaAdapter.Fill(dsxContacts, "xContacts")

                End Using 'sdaAdapter

            End Using 'scCommand

            ' As with GetRecord, the table is empty rather than Nothing when nothing matches.
            Return dsxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetRecord: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetRecordLike (1 overload)

    ''' <summary>
    ''' Returns a filled DataRow for table (or view) "xContacts"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object to be used for data retrieval</param>
    ''' <param name="stTransaction">SqlTransaction object the command should execute within</param>
    ''' <returns>DataRow (clsDrxContacts) containing requested data or Nothing if no record is returned</returns>
    ''' <remarks>Triggers error-handling mechanism. Any error is re-thrown, typically to be handled by caller.</remarks>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction) _
        As clsDbxContacts.clsDrxContacts

        ' stTransaction may be Nothing when the connection has no open transaction; otherwise it
        ' must belong to scConnection. The variable stays Nothing when the query returns no rows,
        ' and that is what the caller receives then.
        Dim drxContacts As clsDbxContacts.clsDrxContacts = Nothing    'Typed data row to be returned
        Dim strSql As String           'SQL command

        ' There is no WHERE and no ORDER BY, so the returned row is whichever the server sends
        ' first. Which contact it is, is not fixed.
        Try

            'SQL statement
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts]"

            'Create command object
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Create typed data table
                    Using dtxContacts As New clsDbxContacts.clsDtxContacts

                        'Fill table
                        sdaAdapter.Fill(dtxContacts)

                        'Check if table contains record
                        If dtxContacts.Rows.Count > 0 Then

                            'Return record
                            drxContacts = dtxContacts.Rows(0)

                        End If

                    End Using 'dtxContacts

                End Using 'sdaAdapter

            End Using 'scCommand

            Return drxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetDataRow: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetDataRow (1 overload)

    ''' <summary>
    ''' Returns a filled DataRow for table (or view) "xContacts"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object to be used for data retrieval</param>
    ''' <param name="stTransaction">SqlTransaction object the command should execute within</param>
    ''' <param name="aspParams">Array of SqlParameter objects to filter results</param>
    ''' <returns>DataRow (clsDrxContacts) containing requested data or Nothing if no record is returned</returns>
    ''' <remarks>Triggers error-handling mechanism. Any error is re-thrown, typically to be handled by caller.</remarks>
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDbxContacts.clsDrxContacts

        ' Only the first matching row is returned. With several matches and no ORDER BY, which one
        ' is not fixed.
        Dim drxContacts As clsDbxContacts.clsDrxContacts = Nothing    'Typed data row to be returned
        Dim lstWhere As New List(Of String) 'Individual WHERE clauses
        Dim strSql As String           'SQL command

        Try

            'SQL statement
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts]"

            For Each spParam As SqlParameter In aspParams

                ' Trim removes every '@' at both ends. "@@ContactCode" passes this check and names
                ' the column "[ContactCode]", while the placeholder stays "@@ContactCode".
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                End If

                'Add WHERE clause to list
                '   - Assume equality
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next 'spParam

            'Add individual WHERE clauses to SQL statement
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Create command object
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                'Add SQL parameters
                scCommand.Parameters.AddRange(aspParams)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Create typed data table
                    Using dtxContacts As New clsDbxContacts.clsDtxContacts

                        'Fill table
                        sdaAdapter.Fill(dtxContacts)

                        'Check if table contains record
                        If dtxContacts.Rows.Count > 0 Then

                            'Return record
                            drxContacts = dtxContacts.Rows(0)

                        End If

                    End Using 'dtxContacts

                End Using 'sdaAdapter

            End Using 'scCommand

            ' Nothing when no row matched the parameters.
            Return drxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetDataRow: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetDataRow (1 overload)

    ''' <summary>
    ''' Returns a filled DataRow for table (or view) "xContacts"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object to be used for data retrieval</param>
    ''' <param name="stTransaction">SqlTransaction object the command should execute within</param>
    ''' <param name="aspParams">Array of SqlParameter objects to filter results</param>
    ''' <returns>DataRow (clsDrxContacts) containing requested data or Nothing if no record is returned</returns>
    ''' <remarks>Triggers error-handling mechanism. Any error is re-thrown, typically to be handled by caller.</remarks>
    Friend Shared Function GetDataRowLike( _
        ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDbxContacts.clsDrxContacts

        ' Pattern matching easily hits several rows, and only the first is returned, with no ORDER
        ' BY to decide which.
        Dim drxContacts As clsDbxContacts.clsDrxContacts = Nothing    'Typed data row to be returned
        Dim lstWhere As New List(Of String) 'Individual WHERE clauses
        Dim strSql As String           'SQL command

        Try

            'SQL statement
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts]"

            For Each spParam As SqlParameter In aspParams

                ' Same rule as GetRecordLike: String values compare with LIKE, all others with =.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ElseIf TypeOf spParam.Value Is String Then
                    'Add WHERE clause to list
                    '   - Use "LIKE" for string comparisons
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)


                Else
                    'Add WHERE clause to list
                    '   - Assume equality for all other datatypes
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)


                End If
            Next 'spParam

            'Add individual WHERE clauses to SQL statement
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Create command object
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                'Add SQL parameters
                scCommand.Parameters.AddRange(aspParams)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Create typed data table
                    Using dtxContacts As New clsDbxContacts.clsDtxContacts

                        'Fill table
                        sdaAdapter.Fill(dtxContacts)

                        'Check if table contains record
                        If dtxContacts.Rows.Count > 0 Then

                            'Return record
                            drxContacts = dtxContacts.Rows(0)

                        End If

                    End Using 'dtxContacts

                End Using 'sdaAdapter

            End Using 'scCommand

            Return drxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetDataRow: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetDataRowLike (1 overload)

    ''' <summary>
    ''' Returns a filled DataRow for table (or view) "xContacts"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object to be used for data retrieval</param>
    ''' <param name="stTransaction">SqlTransaction object the command should execute within</param>
    ''' <param name="lngContactID">Identifier of record to be returned</param>
    ''' <returns>DataRow (clsDrxContacts) containing requested data or Nothing if no record is returned</returns>
    ''' <remarks>Triggers error-handling mechanism. Any error is re-thrown, typically to be handled by caller.</remarks>
    Friend Shared Function GetDataRow( _
                             ByVal scConnection As SqlConnection, _
                             ByVal stTransaction As SqlTransaction, _
                             ByVal lngContactID As Long) _
                             As clsDbxContacts.clsDrxContacts

        ' Same bigint lookup as GetDataSet, run inside stTransaction, so it also sees rows that
        ' transaction has written but not yet committed.
        Dim drxContacts As clsDbxContacts.clsDrxContacts = Nothing    'Typed data row to be returned
        Dim strSql As String                'SQL command

        Try

            'SQL command
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts] " & _
                "WHERE [ContactID] = @ContactID"

            'Initialize command object
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@ContactID", lngContactID)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Initialize typed data table
                    Using dtxContacts As New clsDbxContacts.clsDtxContacts

                        'Fill typed data table
                        sdaAdapter.Fill(dtxContacts)

                        'Check for empty table
                        If dtxContacts.Rows.Count > 0 Then
                            'Copy first record
                            drxContacts = dtxContacts.Rows(0)

                        End If

                    End Using 'dtxContacts

                End Using 'sdaAdapter

            End Using 'scCommand

            ' Nothing when no contact has this identifier.
            Return drxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetDataRow: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetDataRow (1 overload)

    ''' <summary>
    ''' Returns a filled DataTable for table (or view) "xContacts"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object to be used for data retrieval</param>
    ''' <param name="stTransaction">SqlTransaction object the command should execute within</param>
    ''' <returns>DataTable (clsDtxContacts) containing requested data</returns>
    ''' <remarks>Triggers error-handling mechanism. Any error is re-thrown, typically to be handled by caller.</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                          ByVal stTransaction As SqlTransaction) As clsDbxContacts.clsDtxContacts

        ' Returns all rows of xContacts, unfiltered and in no fixed order.
        Dim strSql As String                  'SQL command
        Dim dtxContacts As clsDbxContacts.clsDtxContacts    'Typed data table


        Try

            'SQL command
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts]"

            'Initialize command object
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Initialize typed data table
                    dtxContacts = New clsDbxContacts.clsDtxContacts

                    'Fill typed data table
                    sdaAdapter.Fill(dtxContacts)

                End Using 'sdaAdapter

            End Using 'scCommand
            'Object disposed

            Return dtxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetDataTable: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetDataTable (1 overload)

    ''' <summary>
    ''' Returns a filled DataTable for table (or view) "xContacts"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object to be used for data retrieval</param>
    ''' <param name="stTransaction">SqlTransaction object the command should execute within</param>
    ''' <returns>DataTable (clsDtxContacts) containing requested data</returns>
    ''' <remarks>Triggers error-handling mechanism. Any error is re-thrown, typically to be handled by caller.</remarks>
    Friend Shared Function GetDataTableSort( _
                ByVal strOrderBy As String, _
                           ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction) As clsDbxContacts.clsDtxContacts

        ' The whole table is sorted by strOrderBy, which CheckOrderBy has accepted before the SQL
        ' is run.
        Dim strSql As String                  'SQL command
        Dim dtxContacts As clsDbxContacts.clsDtxContacts    'Typed data table


        Try

            'SQL command
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts] " & _
                "ORDER BY " & CheckOrderBy(strOrderBy)

            'Initialize command object
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Initialize typed data table
                    dtxContacts = New clsDbxContacts.clsDtxContacts

                    'Fill typed data table
                    sdaAdapter.Fill(dtxContacts)

                End Using 'sdaAdapter

            End Using 'scCommand
            'Object disposed

            Return dtxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetDataTable: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetDataTableSort (1 overload)

    ''' <summary>
    ''' Returns a filled DataTable for table (or view) "xContacts"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object to be used for data retrieval</param>
    ''' <param name="stTransaction">SqlTransaction object the command should execute within</param>
    ''' <param name="aspParams">Array of SqlParameter objects to filter results</param>
    ''' <returns>DataTable (clsDtxContacts) containing requested data</returns>
    ''' <remarks>Triggers error-handling mechanism. Any error is re-thrown, typically to be handled by caller.</remarks>
    Friend Shared Function GetDataTable( _
                           ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction, _
                           ByVal ParamArray aspParams() As SqlParameter) _
                           As clsDbxContacts.clsDtxContacts

        ' Equality-only filter; an empty parameter list returns the whole table.
        Dim lstWhere As New List(Of String)      'Individual WHERE clauses
        Dim strSql As String                  'SQL command
        Dim dtxContacts As clsDbxContacts.clsDtxContacts    'Typed data table


        Try

            'SQL command
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    ' Same '@' rule as in GetRecord, because the name is used both as column and
                    ' as placeholder.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                End If

                'Add WHERE clause to list
                '   - Assume equality
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)


            Next 'spParam

            'Add individual WHERE clauses to SQL statement
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Initialize command object
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                'Add SQL parameters
                scCommand.Parameters.AddRange(aspParams)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Initialize typed data table
                    dtxContacts = New clsDbxContacts.clsDtxContacts

                    'Fill typed data table
                    sdaAdapter.Fill(dtxContacts)

                End Using 'sdaAdapter

            End Using 'scCommand
            'Object disposed

            Return dtxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetDataTable: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetDataTable (1 overload)

    ''' <summary>
    ''' Returns a filled DataTable for table (or view) "xContacts"
    ''' </summary>
    ''' <param name="scConnection">SqlConnection object to be used for data retrieval</param>
    ''' <param name="stTransaction">SqlTransaction object the command should execute within</param>
    ''' <param name="aspParams">Array of SqlParameter objects to filter results</param>
    ''' <returns>DataTable (clsDtxContacts) containing requested data</returns>
    ''' <remarks>Triggers error-handling mechanism. Any error is re-thrown, typically to be handled by caller.</remarks>
    Friend Shared Function GetDataTableSort( _
                           ByVal strOrderBy As String, _
                           ByVal scConnection As SqlConnection, _
                           ByVal stTransaction As SqlTransaction, _
                           ByVal ParamArray aspParams() As SqlParameter) _
                           As clsDbxContacts.clsDtxContacts

        ' Filter and sort combined; parameters are matched with = only, and an empty list sorts
        ' the whole table.
        Dim lstWhere As New List(Of String)      'Individual WHERE clauses
        Dim strSql As String                  'SQL command
        Dim dtxContacts As clsDbxContacts.clsDtxContacts    'Typed data table


        Try

            'SQL command
            strSql = _
                "SELECT " & _
                "[ContactID], " & _
                "[ContactCode], " & _
                "[ContactPosition], " & _
                "[ContactFirstName], " & _
                "[ContactLastName], " & _
                "[ContactInitials], " & _
                "[ContactPhone1], " & _
                "[ContactPhone2], " & _
                "[ContactMobile], " & _
                "[ContactFax], " & _
                "[ContactEmail], " & _
                "[ContactNote], " & _
                "[ContactIsActive], " & _
                "[SalutationID], " & _
                "[CompanyID], " & _
                "[DepartmentID], " & _
                "[ContactPicture] " & _
                "FROM [xContacts]"

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                End If

                'Add WHERE clause to list
                '   - Assume equality
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)


            Next 'spParam

            'Add individual WHERE clauses to SQL statement
            If lstWhere.Count > 0 Then strSql &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            ' ORDER BY must follow WHERE in the SQL, so it is appended last, e.g. "... WHERE
            ' [CompanyID] = @CompanyID ORDER BY ContactLastName DESC".
            strSql &= " ORDER BY " & CheckOrderBy(strOrderBy)

            'Initialize command object
            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                'Add SQL parameters
                scCommand.Parameters.AddRange(aspParams)

                'Initialize data adapter
                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    'Initialize typed data table
                    dtxContacts = New clsDbxContacts.clsDtxContacts

                    'Fill typed data table
                    sdaAdapter.Fill(dtxContacts)

                End Using 'sdaAdapter

            End Using 'scCommand
            'Object disposed

            Return dtxContacts

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            'Re-throw error
            Throw New ApplicationException("clsDbxContacts.GetDataTable: " & _
                "Error retrieving data from table ""xContacts"": " & exError.Message, exError)

        End Try

    End Function 'GetDataTableSort (1 overload)
#End Region 'Public shared methods

#Region "Private shared methods"

    ''' <summary>
    ''' Checks that a sort clause only names columns of table "xContacts", each optionally followed by ASC or DESC
    ''' </summary>
    ''' <param name="strOrderBy">Sort clause to be checked</param>
    ''' <returns>The unchanged sort clause</returns>
    ''' <remarks>Throws an ApplicationException for any other sort clause.</remarks>
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String

        ' Only these names are accepted as sort columns. A column added to the SELECT lists cannot
        ' be sorted on until it is added here too.
        Dim astrColumns() As String = { _
            "ContactID", "ContactCode", "ContactPosition", "ContactFirstName", _
            "ContactLastName", "ContactInitials", "ContactPhone1", "ContactPhone2", _
            "ContactMobile", "ContactFax", "ContactEmail", "ContactNote", _
            "ContactIsActive", "SalutationID", "CompanyID", "DepartmentID", _
            "ContactPicture"}                   'Sortable columns
        Dim astrWords() As String               'Words of one sort term
        Dim blnValid As Boolean                 'Sort term is valid

        ' Nothing is returned as is, without the checks below.
        If strOrderBy Is Nothing Then Return strOrderBy

        ' Each comma-separated term is checked on its own, so "ContactLastName DESC,
        ' [ContactFirstName]" gives two terms. An empty term, as from a trailing comma or an empty
        ' string, has no words and throws.
        For Each strTerm As String In strOrderBy.Split(","c)

            ' Spaces, tabs and line breaks all separate words, and a run of them counts as one
            ' separator.
            astrWords = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                                      StringSplitOptions.RemoveEmptyEntries)

            ' Reset for each term so that a valid term cannot carry over and validate the next
            ' one.
            blnValid = False

            ' A term holds a column and at most a direction. "ContactID ASC X" or a term with a
            ' COLLATE clause has too many words and is rejected.
            If astrWords.Length = 1 OrElse astrWords.Length = 2 Then
                For Each strColumn As String In astrColumns
                    ' Square brackets are stripped only for this comparison, and case is ignored,
                    ' so "[contactid]" matches ContactID.
                    If String.Equals(astrWords(0).Trim("["c, "]"c), strColumn, StringComparison.OrdinalIgnoreCase) Then blnValid = True
                Next 'strColumn
            End If

            ' The optional second word may only be ASC or DESC, in any case.
            If blnValid AndAlso astrWords.Length = 2 Then
                blnValid = String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                           String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)
            End If

            ' One bad term rejects the whole clause, and the message quotes the clause in full.
            If Not blnValid Then Throw New ApplicationException("Invalid sort order: " & strOrderBy)

        Next 'strTerm

        ' The clause comes back unchanged, brackets and casing included, so the text spliced into
        ' the SQL is exactly the text that was checked.
        Return strOrderBy

    End Function 'CheckOrderBy

#End Region 'Private shared methods

End Class 'clsDbxContacts
