Partial Friend NotInheritable Class clsDbxContacts


#Region " GetDataTable Method "

    ''' <summary>
    ''' Returns the typed table for a filtered read. String parameters become LIKE conditions and
    ''' all others become equality, joined with AND. With no parameters it returns every row.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlClient.SqlConnection, _
                              ByVal stTransaction As SqlClient.SqlTransaction, _
                              ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDtxContacts

        Try
            Dim lstWhere As New List(Of String) '' Holds optional SELECT where clause
            ' This same column list is repeated in every method of this class. The typed table and
            ' data set are filled by column name, so a column change has to be made in every copy.
            Dim strSelect As String = "SELECT " & _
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

            '' Append WHERE clause if necessary.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Both checks run before any SQL is built or any parameter is attached. One bad
                ' name throws for the whole call, and no query runs. This first check only gives a
                ' clearer message, since the pattern on the next line also requires the "@".
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' A name that passes here but is not a column of xContacts still fails later. It
                ' fails at Fill as a SQL error, wrapped in an ApplicationException.
                If Not IsParameterName(spParam.ParameterName) Then Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)

                ' String values are compared with LIKE, so the caller puts any % or _ wildcards
                ' into the value itself. A value without wildcards has to match the whole column
                ' text. Every value that is not a String, including numbers, dates and booleans,
                ' is compared with equality.
                If TypeOf spParam.Value Is String Then
                    ' Trim strips "@" from both ends of the name, so "@ContactCode" gives
                    ' "[ContactCode] LIKE @ContactCode". The parameter name must therefore be the
                    ' column name with "@" in front.
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' The parameter objects are attached to the command below and stay attached after it
            ' is disposed. So the same SqlParameter instances cannot be passed to a later call:
            ' AddRange throws, and that error comes back wrapped in an ApplicationException. Each
            ' call needs new parameter objects.
            If lstWhere.Count > 0 Then
                ' Conditions are joined with AND only. For @ContactLastName = "Sm%" and @CompanyID
                ' = 5 the text becomes " WHERE [ContactLastName] LIKE @ContactLastName AND
                ' [CompanyID] = @CompanyID". With no parameters no WHERE is added and every row is
                ' returned.
                strSelect &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Copy params into the SqlCommand.    
                scCommand.Parameters.AddRange(aspParams)

                '' Create, fill and return the DataTable.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtxOut As New clsDtxContacts
                    ' Fill runs on the caller's connection and transaction, and a connection that
                    ' was already open is left open. When the connection has a local transaction
                    ' pending, the command must carry that transaction, so stTransaction cannot
                    ' then be Nothing. If no row matches, the table comes back empty and no
                    ' exception is raised. Columns reach the typed table by name, so the SELECT
                    ' list and clsDtxContacts must agree.
                    sdaAdapter.Fill(dtxOut)
                    Return dtxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown as it is, so the general handler below does not
            ' wrap it. Callers see the abort itself.
            Throw

        Catch ex As Exception
            ' Every other failure is wrapped with the original kept as InnerException, including
            ' the name checks above, SQL errors and Fill errors. So the only exceptions that leave
            ' this method are ApplicationException and ThreadAbortException.
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

    '''--------------------------------------------------------------------
    ''' <summary>Retrieves ADO.NET DataTable</summary>
    ''' <param name="strOrderBy">SELECT statement's ORDER BY clause, excluding the "ORDER BY" keywords</param>
    ''' <param name="scConnection">An open SqlClient.SqlConnection to be used for the operation.
    ''' CALLER is responsible for closing this connection successfully.</param>
    ''' <param name="stTransaction">An open SqlClient.SqlTransaction to be used for the operation,
    ''' or null if you don't want to enlist the DAL in a user-maintained transaction.
    ''' NOTE: if you supply a valid transaction, it will be used in the 
    ''' operation AND returned to CALLER still open. It is CALLER'S responsibility
    ''' to commit or rollback the transaction after successful return.</param>
    ''' <param name="aspParams">Zero or more optional SqlClient.SqlParameters to generate an optional
    ''' WHERE clause and insert associated values.</param>
    ''' <returns>A filled DataTable of values from the table.</returns>
    ''' <remarks>
    ''' Generates a SELECT statement with a WHERE clause for the columns corresponding 
    ''' to the aspParams SQL parameters. Each parameter name will be verified.
    ''' If any problem is detected, an ApplicationException will be thrown with
    ''' an explanatory message. Caller is responsible for closing the connection successfully.
    ''' </remarks>
    '''--------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                              ByVal scConnection As SqlClient.SqlConnection, _
                              ByVal stTransaction As SqlClient.SqlTransaction, _
                              ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                              As clsDtxContacts
        Try
            Dim lstWhere As New List(Of String) '' Holds optional SELECT where clause
            Dim strSelect As String = "SELECT " & _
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

            '' Append WHERE clause if necessary.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The name is checked before it becomes a column name. A bad name throws before
                ' either the WHERE or the ORDER BY text is built.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If Not IsParameterName(spParam.ParameterName) Then Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)

                ' As in GetDataTableLike, string values use LIKE with wildcards supplied by the
                ' caller, and every other value uses equality.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' ORDER BY has to come after the WHERE clause, so it is appended last, for example "
            ' WHERE [CompanyID] = @CompanyID ORDER BY ContactLastName". The order text is checked
            ' here first, and an invalid one throws before any query runs.
            strSelect &= " ORDER BY " & OrderByClause(strOrderBy)

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Copy params into the SqlCommand.    
                scCommand.Parameters.AddRange(aspParams)

                '' Create, fill and return the DataTable.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtxOut As New clsDtxContacts
                    ' The rows arrive in the order given by strOrderBy. Without matches the table
                    ' is empty.
                    sdaAdapter.Fill(dtxOut)
                    Return dtxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' A bad sort text reaches the caller through this wrapper too. An example message is
            ' "clsDbxContacts.GetDataTable: Error retrieving data from table "xContacts": Invalid
            ' ORDER BY clause: x".
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

    '''--------------------------------------------------------------------
    ''' <summary>Retrieves ADO.NET DataTable</summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection to be used for the operation.
    ''' CALLER is responsible for closing this connection successfully.</param>
    ''' <param name="stTransaction">An open SqlClient.SqlTransaction to be used for the operation,
    ''' or null if you don't want to enlist the DAL in a user-maintained transaction.
    ''' NOTE: if you supply a valid transaction, it will be used in the 
    ''' operation AND returned to CALLER still open. It is CALLER'S responsibility
    ''' to commit or rollback the transaction after successful return.</param>
    ''' <returns>A filled DataTable of values from the table.</returns>
    ''' <remarks>
    ''' Generates a SELECT statement. If any problem is detected, an ApplicationException
    ''' will be thrown with an explanatory message. Caller is responsible for closing
    ''' the connection successfully.
    ''' </remarks>
    '''--------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlClient.SqlConnection, _
                              ByVal stTransaction As SqlClient.SqlTransaction, _
                              ByVal lngContactID As Long) _
                              As clsDtxContacts
        Try
            ' The ID is passed as a parameter, not spliced into the text. AddWithValue infers
            ' bigint from the Long.
            Dim strSelect As String = "SELECT " & _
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

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Create and add parameters to SqlCommand object.
                scCommand.Parameters.AddWithValue("@ContactID", lngContactID)

                '' Create, fill and return the DatTable.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtxOut As New clsDtxContacts
                    ' An ID with no matching row gives an empty table, not an exception.
                    sdaAdapter.Fill(dtxOut)
                    Return dtxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

    '''--------------------------------------------------------------------
    ''' <summary>Retrieves ADO.NET DataTable</summary>
    ''' <param name="strOrderBy">SELECT statement's ORDER BY clause, excluding the "ORDER BY" keywords</param>
    ''' <param name="scConnection">An open SqlClient.SqlConnection to be used for the operation.
    ''' CALLER is responsible for closing this connection successfully.</param>
    ''' <param name="stTransaction">An open SqlClient.SqlTransaction to be used for the operation,
    ''' or null if you don't want to enlist the DAL in a user-maintained transaction.
    ''' NOTE: if you supply a valid transaction, it will be used in the 
    ''' operation AND returned to CALLER still open. It is CALLER'S responsibility
    ''' to commit or rollback the transaction after successful return.</param>
    ''' <returns>A filled DataTable of values from the table.</returns>
    ''' <remarks>
    ''' Generates a SELECT statement. If any problem is detected, an ApplicationException
    ''' will be thrown with an explanatory message. Caller is responsible for closing
    ''' the connection successfully.
    ''' </remarks>
    '''--------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                              ByVal scConnection As SqlClient.SqlConnection, _
                              ByVal stTransaction As SqlClient.SqlTransaction, _
                              ByVal lngContactID As Long) _
                              As clsDtxContacts
        Try
            ' This reads a single ContactID, so the ORDER BY only changes anything when several
            ' rows share that ID. The order text is still checked, and an invalid one throws even
            ' then.
            Dim strSelect As String = "SELECT " & _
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
                    "ORDER BY " & OrderByClause(strOrderBy)

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Create and add parameters to SqlCommand object.
                scCommand.Parameters.AddWithValue("@ContactID", lngContactID)

                '' Create, fill and return the DatTable.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dtxOut As New clsDtxContacts
                    sdaAdapter.Fill(dtxOut)
                    Return dtxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

#End Region

#Region " GetDataSet Method "

    '''--------------------------------------------------------------------
    ''' <summary>Retrieves ADO.NET DataSet</summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection to be used for the operation.
    ''' CALLER is responsible for closing this connection successfully.</param>
    ''' <param name="stTransaction">An open SqlClient.SqlTransaction to be used for the operation,
    ''' or null if you don't want to enlist the DAL in a user-maintained transaction.
    ''' NOTE: if you supply a valid transaction, it will be used in the 
    ''' operation AND returned to CALLER still open. It is CALLER'S responsibility
    ''' to commit or rollback the transaction after successful return.</param>
    ''' <returns>A filled DataSet of values from the table.</returns>
    ''' <remarks>
    ''' Generates a SELECT statement and a DataSet for the DataAdapter.
    ''' If any problem is detected, an ApplicationException will be thrown with
    ''' an explanatory message. Caller is responsible for closing the connection successfully.
    ''' </remarks>
    '''--------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                              ByVal stTransaction As SqlClient.SqlTransaction) _
                              As clsDsxContacts
        Try
            ' With no filter, this reads every row of xContacts.
            Dim strSelect As String = "SELECT " & _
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

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Create, fill and return the DatSet.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsxOut As New clsDsxContacts
                    ' Rows are loaded into the data set's table named "xContacts". The name must
                    ' match the typed set's table; otherwise Fill adds a separate untyped table
                    ' and the typed one stays empty.
                    sdaAdapter.Fill(dsxOut, "xContacts")
                    Return dsxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

    '''--------------------------------------------------------------------
    ''' <summary>Retrieves ADO.NET DataSet</summary>
    ''' <param name="strOrderBy">SELECT statement's ORDER BY clause, excluding the "ORDER BY" keywords</param>
    ''' <param name="scConnection">An open SqlClient.SqlConnection to be used for the operation.
    ''' CALLER is responsible for closing this connection successfully.</param>
    ''' <param name="stTransaction">An open SqlClient.SqlTransaction to be used for the operation,
    ''' or null if you don't want to enlist the DAL in a user-maintained transaction.
    ''' NOTE: if you supply a valid transaction, it will be used in the 
    ''' operation AND returned to CALLER still open. It is CALLER'S responsibility
    ''' to commit or rollback the transaction after successful return.</param>
    ''' <returns>A filled DataSet of values from the table.</returns>
    ''' <remarks>
    ''' Generates a SELECT statement and a DataSet for the DataAdapter.
    ''' If any problem is detected, an ApplicationException will be thrown with
    ''' an explanatory message. Caller is responsible for closing the connection successfully.
    ''' </remarks>
    '''--------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                              ByVal scConnection As SqlClient.SqlConnection, _
                              ByVal stTransaction As SqlClient.SqlTransaction) _
                              As clsDsxContacts
        Try
            ' The order text is checked while this string is being built. Because that happens
            ' inside the Try, an invalid clause comes back wrapped like any other failure.
            Dim strSelect As String = "SELECT " & _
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
                    "ORDER BY " & OrderByClause(strOrderBy)

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Create, fill and return the DatSet.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' The set is new on every call; nothing is merged into an existing set.
                    Dim dsxOut As New clsDsxContacts
                    sdaAdapter.Fill(dsxOut, "xContacts")
                    Return dsxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

    '''--------------------------------------------------------------------
    ''' <summary>Retrieves ADO.NET DataSet</summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection to be used for the operation.
    ''' CALLER is responsible for closing this connection successfully.</param>
    ''' <param name="stTransaction">An open SqlClient.SqlTransaction to be used for the operation,
    ''' or null if you don't want to enlist the DAL in a user-maintained transaction.
    ''' NOTE: if you supply a valid transaction, it will be used in the 
    ''' operation AND returned to CALLER still open. It is CALLER'S responsibility
    ''' to commit or rollback the transaction after successful return.</param>
    ''' <param name="aspParams">Zero or more optional SqlClient.SqlParameters to generate an optional
    ''' WHERE clause and insert associated values.</param>
    ''' <returns>A filled DataSet of values from the table.</returns>
    ''' <remarks>
    ''' Generates a SELECT statement with a WHERE clause for the columns corresponding 
    ''' to the aspParams SQL parameters. Each parameter name will be verified.
    ''' If any problem is detected, an ApplicationException will be thrown with
    ''' an explanatory message. Caller is responsible for closing the connection successfully.
    ''' </remarks>
    '''--------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                              ByVal stTransaction As SqlClient.SqlTransaction, _
                              ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                              As clsDsxContacts
        Try
            Dim lstWhere As New List(Of String) '' Holds optional SELECT where clause
            Dim strSelect As String = "SELECT " & _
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

            '' Append WHERE clause if necessary.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The same name rules apply as for the Like variants. The name becomes the column
                ' name once the "@" is trimmed from both ends.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If Not IsParameterName(spParam.ParameterName) Then Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)

                ' Unlike the Like variants, every value here is compared with =, strings included.
                ' A % or _ in a string value is therefore matched as a literal character, not as a
                ' wildcard.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Copy params into the SqlCommand.    
                scCommand.Parameters.AddRange(aspParams)

                '' Create, fill and return the DataSet.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsxOut As New clsDsxContacts
                    sdaAdapter.Fill(dsxOut, "xContacts")
                    Return dsxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

    '''--------------------------------------------------------------------
    ''' <summary>Retrieves ADO.NET DataSet</summary>
    ''' <param name="strOrderBy">SELECT statement's ORDER BY clause, excluding the "ORDER BY" keywords</param>
    ''' <param name="scConnection">An open SqlClient.SqlConnection to be used for the operation.
    ''' CALLER is responsible for closing this connection successfully.</param>
    ''' <param name="stTransaction">An open SqlClient.SqlTransaction to be used for the operation,
    ''' or null if you don't want to enlist the DAL in a user-maintained transaction.
    ''' NOTE: if you supply a valid transaction, it will be used in the 
    ''' operation AND returned to CALLER still open. It is CALLER'S responsibility
    ''' to commit or rollback the transaction after successful return.</param>
    ''' <param name="aspParams">Zero or more optional SqlClient.SqlParameters to generate an optional
    ''' WHERE clause and insert associated values.</param>
    ''' <returns>A filled DataSet of values from the table.</returns>
    ''' <remarks>
    ''' Generates a SELECT statement with a WHERE clause for the columns corresponding 
    ''' to the aspParams SQL parameters. Each parameter name will be verified.
    ''' If any problem is detected, an ApplicationException will be thrown with
    ''' an explanatory message. Caller is responsible for closing the connection successfully.
    ''' </remarks>
    '''--------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                              ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                             As clsDsxContacts
        Try
            Dim lstWhere As New List(Of String) '' Holds optional SELECT where clause
            Dim strSelect As String = "SELECT " & _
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

            '' Append WHERE clause if necessary.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If Not IsParameterName(spParam.ParameterName) Then Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)

                ' As in GetDataSet, every value is matched with equality, and wildcards in string
                ' values are not expanded.
                lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' ORDER BY follows the optional WHERE. With no parameters the result is the whole
            ' table in the given order.
            strSelect &= " ORDER BY " & OrderByClause(strOrderBy)

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Copy params into the SqlCommand.    
                scCommand.Parameters.AddRange(aspParams)

                '' Create, fill and return the DataSet.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsxOut As New clsDsxContacts
                    sdaAdapter.Fill(dsxOut, "xContacts")
                    Return dsxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

    '''--------------------------------------------------------------------
    ''' <summary>Retrieves ADO.NET DataSet</summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection to be used for the operation.
    ''' CALLER is responsible for closing this connection successfully.</param>
    ''' <param name="stTransaction">An open SqlClient.SqlTransaction to be used for the operation,
    ''' or null if you don't want to enlist the DAL in a user-maintained transaction.
    ''' NOTE: if you supply a valid transaction, it will be used in the 
    ''' operation AND returned to CALLER still open. It is CALLER'S responsibility
    ''' to commit or rollback the transaction after successful return.</param>
    ''' <param name="aspParams">Zero or more optional SqlClient.SqlParameters to generate an optional
    ''' WHERE clause and insert associated values.</param>
    ''' <returns>A filled DataSet of values from the table.</returns>
    ''' <remarks>
    ''' Generates a SELECT statement with a WHERE clause for the columns corresponding 
    ''' to the aspParams SQL parameters. Each parameter name will be verified.
    ''' If any problem is detected, an ApplicationException will be thrown with
    ''' an explanatory message. Caller is responsible for closing the connection successfully.
    ''' </remarks>
    '''--------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
                              ByVal stTransaction As SqlClient.SqlTransaction, _
                              ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                              As clsDsxContacts
        Try
            Dim lstWhere As New List(Of String) '' Holds optional SELECT where clause
            Dim strSelect As String = "SELECT " & _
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

            '' Append WHERE clause if necessary.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If Not IsParameterName(spParam.ParameterName) Then Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)

                ' String values become LIKE conditions and every other value uses equality, as in
                ' GetDataTableLike.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Copy params into the SqlCommand.    
                scCommand.Parameters.AddRange(aspParams)

                '' Create, fill and return the DataSet.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsxOut As New clsDsxContacts
                    ' The rows go into the set's "xContacts" table. With no matches that table is
                    ' empty.
                    sdaAdapter.Fill(dsxOut, "xContacts")
                    Return dsxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

    '''--------------------------------------------------------------------
    ''' <summary>Retrieves ADO.NET DataSet</summary>
    ''' <param name="strOrderBy">SELECT statement's ORDER BY clause, excluding the "ORDER BY" keywords</param>
    ''' <param name="scConnection">An open SqlClient.SqlConnection to be used for the operation.
    ''' CALLER is responsible for closing this connection successfully.</param>
    ''' <param name="stTransaction">An open SqlClient.SqlTransaction to be used for the operation,
    ''' or null if you don't want to enlist the DAL in a user-maintained transaction.
    ''' NOTE: if you supply a valid transaction, it will be used in the 
    ''' operation AND returned to CALLER still open. It is CALLER'S responsibility
    ''' to commit or rollback the transaction after successful return.</param>
    ''' <param name="aspParams">Zero or more optional SqlClient.SqlParameters to generate an optional
    ''' WHERE clause and insert associated values.</param>
    ''' <returns>A filled DataSet of values from the table.</returns>
    ''' <remarks>
    ''' Generates a SELECT statement with a WHERE clause for the columns corresponding 
    ''' to the aspParams SQL parameters. Each parameter name will be verified.
    ''' If any problem is detected, an ApplicationException will be thrown with
    ''' an explanatory message. Caller is responsible for closing the connection successfully.
    ''' </remarks>
    '''--------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                              ByVal scConnection As SqlClient.SqlConnection, _
                              ByVal stTransaction As SqlClient.SqlTransaction, _
                              ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
                              As clsDsxContacts
        Try
            Dim lstWhere As New List(Of String) '' Holds optional SELECT where clause
            Dim strSelect As String = "SELECT " & _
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

            '' Append WHERE clause if necessary.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                If Not IsParameterName(spParam.ParameterName) Then Throw New ApplicationException("Invalid parameter name. Parameter: " & spParam.ParameterName)

                ' As in GetDataSetLike, string values use LIKE with wildcards supplied by the
                ' caller, and every other value uses equality.
                If TypeOf spParam.Value Is String Then
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstWhere.Count > 0 Then
                strSelect &= " WHERE " & Join(lstWhere.ToArray(), " AND ")
            End If
            ' ORDER BY is appended after the WHERE, and only once the order text has passed
            ' OrderByClause.
            strSelect &= " ORDER BY " & OrderByClause(strOrderBy)

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Copy params into the SqlCommand.    
                scCommand.Parameters.AddRange(aspParams)

                '' Create, fill and return the DataSet.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsxOut As New clsDsxContacts
                    sdaAdapter.Fill(dsxOut, "xContacts")
                    Return dsxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

    '''--------------------------------------------------------------------
    ''' <summary>Retrieves ADO.NET DataSet</summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection to be used for the operation.
    ''' CALLER is responsible for closing this connection successfully.</param>
    ''' <param name="stTransaction">An open SqlClient.SqlTransaction to be used for the operation,
    ''' or null if you don't want to enlist the DAL in a user-maintained transaction.
    ''' NOTE: if you supply a valid transaction, it will be used in the 
    ''' operation AND returned to CALLER still open. It is CALLER'S responsibility
    ''' to commit or rollback the transaction after successful return.</param>
    ''' <returns>A filled DataSet of values from the table.</returns>
    ''' <remarks>
    ''' Generates a SELECT statement and a DataSet for the DataAdapter.
    ''' If any problem is detected, an ApplicationException will be thrown with
    ''' an explanatory message. Caller is responsible for closing the connection successfully.
    ''' </remarks>
    '''--------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
                             ByVal stTransaction As SqlClient.SqlTransaction, _
                             ByVal lngContactID As Long) _
                             As clsDsxContacts
        Try
            ' This is the same single-ID query as GetDataTable, but it fills a data set instead of
            ' a table.
            Dim strSelect As String = "SELECT " & _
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

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Create and add parameters to SqlCommand object.
                scCommand.Parameters.AddWithValue("@ContactID", lngContactID)

                '' Create, fill and return the DatSet.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsxOut As New clsDsxContacts
                    ' An unknown ID leaves the set's "xContacts" table empty.
                    sdaAdapter.Fill(dsxOut, "xContacts")
                    Return dsxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

    '''--------------------------------------------------------------------
    ''' <summary>Retrieves ADO.NET DataSet</summary>
    ''' <param name="scConnection">An open SqlClient.SqlConnection to be used for the operation.
    ''' CALLER is responsible for closing this connection successfully.</param>
    ''' <param name="stTransaction">An open SqlClient.SqlTransaction to be used for the operation,
    ''' or null if you don't want to enlist the DAL in a user-maintained transaction.
    ''' NOTE: if you supply a valid transaction, it will be used in the 
    ''' operation AND returned to CALLER still open. It is CALLER'S responsibility
    ''' to commit or rollback the transaction after successful return.</param>
    ''' <returns>A filled DataSet of values from the table.</returns>
    ''' <remarks>
    ''' Generates a SELECT statement and a DataSet for the DataAdapter.
    ''' If any problem is detected, an ApplicationException will be thrown with
    ''' an explanatory message. Caller is responsible for closing the connection successfully.
    ''' </remarks>
    '''--------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
                              ByVal stTransaction As SqlClient.SqlTransaction, _
                              ByVal lngContactID As Long) As clsDsxContacts
        Try
            ' This gives the same query and result as GetDataSet by ID. The whole typed set is
            ' returned, not a single row object, and for an unknown ID its table is empty.
            Dim strSelect As String = "SELECT " & _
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

            '' Create the SqlCommand object.
            Using scCommand As New SqlClient.SqlCommand(strSelect, scConnection, stTransaction)
                '' Create and add parameters to SqlCommand object.
                scCommand.Parameters.AddWithValue("@ContactID", lngContactID)

                '' Create, fill and return the DatSet.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Dim dsxOut As New clsDsxContacts
                    sdaAdapter.Fill(dsxOut, "xContacts")
                    Return dsxOut
                End Using
            End Using

        Catch ex As Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetRecord: Error retrieving data from table ""xContacts"": " & ex.Message, ex)

        End Try

    End Function

#End Region

    ''' <summary>
    ''' Checks a parameter name before it is turned into a column name in a generated WHERE clause.
    ''' Nothing gives False instead of an exception.
    ''' </summary>
    Private Shared Function IsParameterName(ByVal strName As String) As Boolean
        ' The name is later spliced into the SQL text as a column name. So only "@" followed by
        ' word characters, "@", "#" or "$" is accepted, and "]", spaces, quotes and dots are
        ' refused. This keeps the column name from closing its brackets early. \z is used rather
        ' than $ so that a trailing newline is refused as well.
        Return strName IsNot Nothing AndAlso _
            System.Text.RegularExpressions.Regex.IsMatch(strName, "^@[\w@#$]+\z")
    End Function

    Private Shared Function OrderByClause(ByVal strOrderBy As String) As String
        ' A sort term is one column name, either bare or in square brackets. It may have one
        ' qualifier and a dot in front, as in "xContacts.ContactCode", and may be followed by ASC
        ' or DESC. Brackets allow only word characters inside, so a name with a space in it is
        ' refused.
        Dim strTerm As String = "(\[\w+\]|\w+)(\s*\.\s*(\[\w+\]|\w+))?(\s+(ASC|DESC))?"
        ' The whole text must be one or more sort terms separated by commas, checked from start to
        ' \z and ignoring case. For example "ContactLastName, [ContactFirstName] desc" passes. So
        ' does "1", which SQL Server reads as the first selected column. "ContactLastName + 1", a
        ' semicolon, an empty string or Nothing all throw.
        If strOrderBy Is Nothing OrElse _
            Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*" & strTerm & "(\s*,\s*" & strTerm & ")*\s*\z", _
                System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            ' Callers run this inside their Try blocks. The exception therefore reaches their
            ' caller wrapped in a second ApplicationException whose message ends with this text.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
        ' The text comes back unchanged, whitespace included, and is spliced into the SQL as it
        ' is. The pattern above is the only check on it.
        Return strOrderBy
    End Function

End Class
