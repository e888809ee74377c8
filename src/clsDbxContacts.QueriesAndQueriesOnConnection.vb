Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxContacts

#Region " Public Methods "

#Region " GetDataSet Overloads "

#Region " GetDataSetLikeSort "

    '''----------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a clsDsxContacts strongly typed dataset retrieved from the database and filtered by the 
    ''' condition specified by the parameters. 
    ''' </summary>
    ''' 
    ''' <param name="strOrderBy">The fields that the result will be sorted by.</param>
    ''' <param name="aspParams">1+ Parameter objects to be used to filter the retrieved datasets 
    ''' by their column values.</param>
    ''' 
    ''' <returns>A clsDsxContacts strongly typed dataset matching the filtering criteria.</returns>
    '''----------------------------------------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxContacts

        ' Each parameter filters the column of the same name, strings by LIKE and other values by
        ' "=". The conditions are joined with AND, and the result is sorted by strOrderBy.
        Dim arlConditions As List(Of String)
        Dim spParameter As SqlParameter
        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try 'Retrieve any matching records from the databse.

            'Build the SQL query.
            arlConditions = New List(Of String)
            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"
            For Each spParameter In aspParams
                ' The parameter name doubles as the column name. The leading '@' is trimmed off
                ' and the rest is bracketed, so "@ContactLastName" filters [ContactLastName]. A
                ' name without the '@' would not match its placeholder in the SQL text, so it is
                ' rejected before any query is sent.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Only String values are compared with LIKE, so the caller supplies any wildcards.
                ' For example, "Sm%" for @ContactLastName matches every last name starting with
                ' "Sm", while "Smith" with no wildcard matches only that text. Numbers, Booleans
                ' and DBNull.Value all take the "=" branch.
                If TypeOf spParameter.Value Is String Then
                    arlConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    arlConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If arlConditions.Count > 0 Then
                ' Conditions are joined with AND in the order the parameters were passed. For
                ' example, two parameters give "WHERE [ContactLastName] LIKE @ContactLastName AND
                ' [CompanyID] = @CompanyID". With no parameters there is no WHERE clause and every
                ' row of xContacts is returned.
                strSQL &= " WHERE " & Join(arlConditions.ToArray, " AND ")
            End If
            ' strOrderBy is appended as raw SQL text, so it must be one or more column names such
            ' as "[ContactLastName], [ContactFirstName]". An empty string leaves "ORDER BY " with
            ' nothing after it, and the query fails.
            strSQL &= " ORDER BY " & strOrderBy

            'Create the Connection and Command objects that will be used to query the database.
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Try
                scConnection.Open()
                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    ' The caller's own parameter objects are added, so their names and values are
                    ' exactly the ones the conditions above were built from.
                    scCommand.Parameters.AddRange(aspParams)
                    sdaAdapter = New SqlDataAdapter(scCommand)
                    Try
                        'Execute the SQL query in the database and store 
                        'the results in an updatable dataset.
                        GetDataSetLikeSort = New clsDsxContacts
                        ' Fill puts the rows into the dataset table named "xContacts". If the
                        ' dataset holds no table by that name, Fill creates one.
                        sdaAdapter.Fill(GetDataSetLikeSort, "xContacts")
                    Finally
                        If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                    End Try
                Finally
                    If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
                End Try
                ' If anything above throws, Close is skipped, but the Finally below still disposes
                ' the connection and so releases it.
                scConnection.Close()
            Finally
                If scConnection IsNot Nothing Then DirectCast(scConnection, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged, so it is not wrapped in the
            ' ApplicationException below.
            Throw
        Catch Ex As Exception
            ' Every other failure, including a rejected parameter name, reaches the caller as an
            ' ApplicationException with the original exception kept as InnerException.
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

#End Region

#Region " GetDataSet "

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a clsDsxContacts strongly typed dataset retrieved from the database 
    ''' based on a given lngContactID value. 
    ''' </summary>
    ''' 
    ''' <param name="lngContactID">A long for the primary key part of the record to be retrieved.</param>
    ''' 
    ''' <returns>A clsDsxContacts strongly typed dataset.</returns>
    ''' --------------------------------------------------------------------------------------------- 
    Friend Shared Function GetDataSet( _
    ByVal lngContactID As Long _
    ) As clsDsxContacts

        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try   'Retrieve any matching records from the databse.

            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts] WHERE [ContactID] = @ContactID"

            ' Each call opens its own connection and disposes it before returning, so the dataset
            ' comes back disconnected.
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Try
                scConnection.Open()
                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    'Create and populate the command's parameters collection.
                    scCommand.Parameters.AddWithValue("@ContactID", lngContactID)
                    sdaAdapter = New SqlDataAdapter(scCommand)
                    Try
                        'Execute the SQL query in the database and store 
                        'the results in an updatable dataset.
                        GetDataSet = New clsDsxContacts
                        sdaAdapter.Fill(GetDataSet, "xContacts")
                    Finally
                        If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                    End Try
                Finally
                    If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
                End Try
                scConnection.Close()
            Finally
                If scConnection IsNot Nothing Then DirectCast(scConnection, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a clsDsxContacts strongly typed dataset retrieved from the database
    ''' based on a given lngContactID value. Sorts the result by the given strOrderBy column.
    ''' </summary>
    ''' 
    ''' <param name="strOrderBy">The field that the result will be sorted by.</param>
    ''' <param name="lngContactID">A long for the primary key part of the record to be retrieved.</param>
    ''' 
    ''' <returns>A clsDsxContacts strongly typed dataset.</returns>
    ''' --------------------------------------------------------------------------------------------- 
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        ByVal lngContactID As Long _
     ) As clsDsxContacts

        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try   'Retrieve any matching records from the databse.

            ' strOrderBy is appended as raw SQL text, so it must name one or more columns. An
            ' empty string leaves a bare "ORDER BY " and the query fails.
            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts] WHERE [ContactID] = @ContactID ORDER BY " & strOrderBy

            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Try
                scConnection.Open()
                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    'Create and populate the command's parameters collection.
                    scCommand.Parameters.AddWithValue("@ContactID", lngContactID)
                    sdaAdapter = New SqlDataAdapter(scCommand)
                    Try
                        'Execute the SQL query in the database and store the results of it in a dataset.
                        GetDataSetSort = New clsDsxContacts
                        sdaAdapter.Fill(GetDataSetSort, "xContacts")
                    Finally
                        If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                    End Try
                Finally
                    If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
                End Try
                scConnection.Close()
            Finally
                If scConnection IsNot Nothing Then DirectCast(scConnection, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataSet: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

#End Region

#End Region

#Region " GetRecord Overloads "

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a clsDsxContacts strongly typed dataset with one record retrieved from the database 
    ''' based on the given lngContactID. 
    ''' </summary>
    ''' 
    ''' <param name="lngContactID">Long for the primary key part of the record to be retrieved.</param>
    ''' 
    ''' <returns>A clsDsxContacts strongly typed dataset with one record.</returns>
    ''' --------------------------------------------------------------------------------------------- 
    Friend Shared Function GetRecord( _
    ByVal lngContactID As Long _
    ) As clsDsxContacts

        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try   'Retrieve any matching records from the databse.

            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts] WHERE [ContactID] = @ContactID"

            ' Each call opens its own connection and disposes it before returning, so the dataset
            ' comes back disconnected.
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Try
                scConnection.Open()
                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    'Create and populate the command's parameters collection.
                    scCommand.Parameters.AddWithValue("@ContactID", lngContactID)
                    sdaAdapter = New SqlDataAdapter(scCommand)
                    Try
                        'Execute the SQL query in the database and store the results of it in a dataset.
                        GetRecord = New clsDsxContacts
                        sdaAdapter.Fill(GetRecord, "xContacts")
                    Finally
                        If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                    End Try
                Finally
                    If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
                End Try
                scConnection.Close()
            Finally
                If scConnection IsNot Nothing Then DirectCast(scConnection, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetRecord: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a clsDsxContacts strongly typed dataset with one record retrieved from the database
    ''' filtered by the condition specified by the parameters.
    ''' </summary>
    ''' 
    ''' <param name="aspParams">1+ Parameter objects to be used to filter the retrieved datarows.</param>
    ''' 
    ''' <returns>A clsDsxContacts strongly typed dataset with one record.</returns>
    ''' --------------------------------------------------------------------------------------------- 
    Friend Shared Function GetRecord( _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsxContacts

        ' Each parameter filters the column of the same name by "=". The conditions are joined
        ' with AND, and every matching row is loaded.
        Dim arlConditions As List(Of String)
        Dim spParameter As SqlParameter
        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try   'Retrieve any matching records from the databse.

            'Build the SQL query.
            arlConditions = New List(Of String)
            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"
            For Each spParameter In aspParams
                ' The name without its '@' is used as the column name, so each parameter must be
                ' named after a column of xContacts.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Unlike the Like variants, every value here is compared with "=", strings
                ' included, so a "%" in a string value is matched as a literal character.
                arlConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            If arlConditions.Count > 0 Then
                ' With no parameters there is no WHERE clause and every row of xContacts is
                ' loaded.
                strSQL &= " WHERE " & Join(arlConditions.ToArray, " AND ")
            End If

            'Create the Connection and Command objects that will be used to query the database.
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Try
                scConnection.Open()
                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.Parameters.AddRange(aspParams)
                    sdaAdapter = New SqlDataAdapter(scCommand)
                    Try
                        GetRecord = New clsDsxContacts
                        sdaAdapter.Fill(GetRecord, "xContacts")
                    Finally
                        If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                    End Try
                Finally
                    If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
                End Try
                scConnection.Close()
            Finally
                If scConnection IsNot Nothing Then DirectCast(scConnection, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetRecord: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a clsDsxContacts strongly typed dataset with one record retrieved from the database
    ''' filtered by the condition specified by the LIKE parameters.
    ''' </summary>
    ''' 
    ''' <param name="aspParams">1+ Parameter objects to be used to filter the retrieved datarows.</param>
    ''' 
    ''' <returns>A clsDsxContacts strongly typed dataset with one record.</returns>
    ''' --------------------------------------------------------------------------------------------- 
    Friend Shared Function GetRecordLike( _
    ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsxContacts

        ' Each parameter filters the column of the same name, strings by LIKE and other values by
        ' "=". The conditions are joined with AND.
        Dim arlConditions As List(Of String)
        Dim spParameter As SqlParameter
        Dim strSQL As String
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try   'Retrieve any matching records from the databse.

            'Build the SQL query.
            arlConditions = New List(Of String)
            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"
            For Each spParameter In aspParams
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' String values get LIKE, so the caller supplies any wildcards such as "Sm%". All
                ' other values, DBNull.Value included, get "=".
                If TypeOf spParameter.Value Is String Then
                    arlConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    arlConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            ' With no parameters there is no WHERE clause and every row of xContacts is loaded.
            If arlConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(arlConditions.ToArray, " AND ")
            End If

            'Create the Connection and Command objects that will be used to query the database.
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)
            Try
                scConnection.Open()
                scCommand = New SqlCommand(strSQL, scConnection)
                Try
                    scCommand.Parameters.AddRange(aspParams)
                    sdaAdapter = New SqlDataAdapter(scCommand)
                    Try
                        GetRecordLike = New clsDsxContacts
                        sdaAdapter.Fill(GetRecordLike, "xContacts")
                    Finally
                        If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                    End Try
                Finally
                    If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
                End Try
                scConnection.Close()
            Finally
                If scConnection IsNot Nothing Then DirectCast(scConnection, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetRecord: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

#End Region

#Region " GetDataRow Overloads "

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the first clsDbxContacts.clsDrxContacts datarow of the table, retrieved from the 
    ''' database using the given scConnection.
    ''' </summary>
    ''' 
    ''' <param name="scConnection">A open instance of a sql connection object.</param>
    ''' 
    ''' <returns>A clsDbxContacts.clsDrxContacts datarow.</returns>
    ''' --------------------------------------------------------------------------------------------- 
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection _
    ) As clsDbxContacts.clsDrxContacts

        ' Loads all of xContacts through the caller's connection and keeps only the first row.
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtbResults As clsDbxContacts.clsDtxContacts

        Try 'Retrieve any matching records from the databse.

            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"

            ' scConnection belongs to the caller and is never closed or disposed here. Fill uses
            ' it as found, and opens it only for the duration of the call if it was closed.
            scCommand = New SqlCommand(strSQL, scConnection)
            Try
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    'Execute the SQL query in the database and store the results of it in a datatable.
                    dtbResults = New clsDbxContacts.clsDtxContacts
                    Try
                        ' Only the first filled row is returned. This SELECT has no WHERE or ORDER
                        ' BY, so which row comes first is up to the database. When the table is
                        ' empty the function returns Nothing.
                        sdaAdapter.Fill(dtbResults)
                        'Return the requested datarow to the calling routine (if one is present).
                        If dtbResults.Rows.Count > 0 Then GetDataRow = DirectCast(dtbResults.Rows(0), clsDbxContacts.clsDrxContacts)
                    Finally
                        If dtbResults IsNot Nothing Then DirectCast(dtbResults, IDisposable).Dispose()
                    End Try
                Finally
                    If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataRow: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a single clsDbxContacts.clsDrxContacts datarow, retrieved from the database
    ''' using the given scConnection and lngContactID values.
    ''' </summary>
    ''' 
    ''' <param name="scConnection">A open instance of a sql connection object.</param>
    ''' <param name="lngContactID">Long for the primary key part of the row to be retrieved.</param>
    ''' 
    ''' <returns>A clsDbxContacts.clsDrxContacts datarow.</returns>
    ''' --------------------------------------------------------------------------------------------- 
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal lngContactID As Long _
    ) As clsDbxContacts.clsDrxContacts


        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtbResults As clsDbxContacts.clsDtxContacts

        Try 'Retrieve any matching records from the databse.

            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts] WHERE [ContactID] = @ContactID"

            ' The caller owns scConnection. Nothing here closes or disposes it.
            scCommand = New SqlCommand(strSQL, scConnection)
            Try
                'Create and populate the command's parameters collection.
                scCommand.Parameters.AddWithValue("@ContactID", lngContactID)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    'Execute the SQL query in the database and store the results of it in a datatable.
                    dtbResults = New clsDbxContacts.clsDtxContacts
                    Try
                        ' If no row has the given ContactID, the function returns Nothing rather
                        ' than throwing.
                        sdaAdapter.Fill(dtbResults)
                        'Return the requested datarow to the calling routine (if one is present).
                        If dtbResults.Rows.Count > 0 Then GetDataRow = DirectCast(dtbResults.Rows(0), clsDbxContacts.clsDrxContacts)
                    Finally
                        If dtbResults IsNot Nothing Then DirectCast(dtbResults, IDisposable).Dispose()
                    End Try
                Finally
                    If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataRow: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a single clsDbxContacts.clsDrxContacts datarow, retrieved from the database
    ''' filtered by the condition specified by the aspParams.
    ''' </summary>
    ''' 
    ''' <param name="scConnection">A open instance of a sql connection object.</param>
    ''' <param name="aspParams">1+ Parameter objects to be used to filter the retrieved datarows.</param>
    ''' 
    ''' <returns>A clsDbxContacts.clsDrxContacts datarow.</returns>
    ''' --------------------------------------------------------------------------------------------- 
    Friend Shared Function GetDataRow( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbxContacts.clsDrxContacts

        ' This works like GetRecord with parameters, but it runs on the caller's connection and
        ' returns a single row or Nothing.
        Dim arlConditions As List(Of String)
        Dim spParameter As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtbResults As clsDbxContacts.clsDtxContacts

        Try 'Retrieve any matching records from the databse.

            'Build the SQL query.
            arlConditions = New List(Of String)
            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"
            For Each spParameter In aspParams
                ' The name without its '@' is used as the column name, so each parameter must be
                ' named after a column of xContacts.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' Strings are compared with "=" here, not LIKE, so wildcards in a value are
                ' matched literally.
                arlConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
            Next
            If arlConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(arlConditions.ToArray, " AND ")
            End If

            'Create the Command (to extract records) and DataAdapter (to access records) objects.
            scCommand = New SqlCommand(strSQL, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    'Execute the SQL query in the database and store the results in a datatable.
                    dtbResults = New clsDbxContacts.clsDtxContacts
                    Try
                        ' With no parameters there is no WHERE clause, and the first row of the
                        ' whole table is returned. When several rows match, only the first is
                        ' kept. When none match, the function returns Nothing.
                        sdaAdapter.Fill(dtbResults)
                        'Return the requested datarow to the calling routine (if one is present).
                        If dtbResults.Rows.Count > 0 Then GetDataRow = DirectCast(dtbResults.Rows(0), clsDbxContacts.clsDrxContacts)
                    Finally
                        If dtbResults IsNot Nothing Then DirectCast(dtbResults, IDisposable).Dispose()
                    End Try
                Finally
                    If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataRow: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a single clsDbxContacts.clsDrxContacts datarow, retrieved from the database
    ''' filtered by the condition specified by the aspParams.
    ''' </summary>
    ''' 
    ''' <param name="scConnection">A open instance of a sql connection object.</param>
    ''' <param name="aspParams">1+ Parameter objects to be used to filter the retrieved datarows.</param>
    ''' 
    ''' <returns>A clsDbxContacts.clsDrxContacts datarow.</returns>
    ''' --------------------------------------------------------------------------------------------- 
    Friend Shared Function GetDataRowLike( _
        ByVal scConnection As SqlConnection, _
        ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbxContacts.clsDrxContacts

        ' This works like GetRecordLike, but it runs on the caller's connection and returns a
        ' single row or Nothing.
        Dim arlConditions As List(Of String)
        Dim spParameter As SqlParameter
        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter
        Dim dtbResults As clsDbxContacts.clsDtxContacts

        Try 'Retrieve any matching records from the databse.

            'Build the SQL query.
            arlConditions = New List(Of String)
            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"
            For Each spParameter In aspParams
                ' The name without its '@' is used as the column name, so each parameter must be
                ' named after a column of xContacts.
                If Not spParameter.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParameter.ParameterName)
                End If
                ' String values get LIKE, so the caller supplies any wildcards such as "Sm%". All
                ' other values, DBNull.Value included, get "=".
                If TypeOf spParameter.Value Is String Then
                    arlConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] LIKE " & spParameter.ParameterName)
                Else
                    arlConditions.Add("[" & spParameter.ParameterName.Trim("@"c) & "] = " & spParameter.ParameterName)
                End If
            Next
            If arlConditions.Count > 0 Then
                strSQL &= " WHERE " & Join(arlConditions.ToArray, " AND ")
            End If

            'Create the Command (to extract records) and DataAdapter (to access records) objects.
            scCommand = New SqlCommand(strSQL, scConnection)
            Try
                scCommand.Parameters.AddRange(aspParams)
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    'Execute the SQL query in the database and store the results in a datatable.
                    dtbResults = New clsDbxContacts.clsDtxContacts
                    Try
                        ' When several rows match, only the first is kept. When none match, the
                        ' function returns Nothing rather than throwing.
                        sdaAdapter.Fill(dtbResults)
                        'Return the requested datarow to the calling routine (if one is present).
                        If dtbResults.Rows.Count > 0 Then GetDataRowLike = DirectCast(dtbResults.Rows(0), clsDbxContacts.clsDrxContacts)
                    Finally
                        If dtbResults IsNot Nothing Then DirectCast(dtbResults, IDisposable).Dispose()
                    End Try
                Finally
                    If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataRow: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

#End Region

#Region " GetDataTable Overloads "

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a clsDbxContacts.clsDtxContacts datatable retrieved from the database using the 
    ''' given scConnection. 
    ''' </summary>
    ''' 
    ''' <param name="scConnection">A open instance of a sql connection object.</param>
    ''' 
    ''' <returns>A clsDbxContacts.clsDtxContacts datatable.</returns>
    ''' --------------------------------------------------------------------------------------------- 
    Friend Shared Function GetDataTable( _
        ByVal scConnection As SqlConnection _
    ) As clsDbxContacts.clsDtxContacts

        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try 'Retrieve any matching records from the databse.

            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts]"
            ' The caller owns scConnection. Every row of xContacts is loaded, in no set order,
            ' since the SELECT has no ORDER BY.
            scCommand = New SqlCommand(strSQL, scConnection)
            Try
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    'Execute the SQL query in the database and store the results of it in a datatable.
                    GetDataTable = New clsDbxContacts.clsDtxContacts
                    sdaAdapter.Fill(GetDataTable)
                Finally
                    If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

    ''' ---------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Returns a clsDbxContacts.clsDtxContacts datatable retrieved from the database using the 
    ''' given scConnection.  Sorts the result by the given strOrderBy column.
    ''' </summary>
    ''' 
    ''' <param name="strOrderBy">The field that the result will be sorted by.</param>
    ''' <param name="scConnection">A open instance of a sql connection object.</param>
    ''' 
    ''' <returns>A clsDbxContacts.clsDtxContacts datatable.</returns>
    ''' --------------------------------------------------------------------------------------------- 
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection _
    ) As clsDbxContacts.clsDtxContacts

        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaAdapter As SqlDataAdapter

        Try 'Retrieve any matching records from the databse.

            ' strOrderBy is appended as raw SQL text, so it must name one or more columns. An
            ' empty string leaves a bare "ORDER BY " and the query fails.
            strSQL = "SELECT [ContactID], [ContactCode], [ContactPosition], [ContactFirstName], [ContactLastName], [ContactInitials], [ContactPhone1], [ContactPhone2], [ContactMobile], [ContactFax], [ContactEmail], [ContactNote], [ContactIsActive], [SalutationID], [CompanyID], [DepartmentID], [ContactPicture] FROM [xContacts] ORDER BY " & strOrderBy
            ' The caller owns scConnection. Nothing here closes or disposes it.
            scCommand = New SqlCommand(strSQL, scConnection)
            Try
                sdaAdapter = New SqlDataAdapter(scCommand)
                Try
                    'Execute the SQL query in the database and store the results of it in a datatable.
                    GetDataTableSort = New clsDbxContacts.clsDtxContacts
                    sdaAdapter.Fill(GetDataTableSort)
                Finally
                    If sdaAdapter IsNot Nothing Then DirectCast(sdaAdapter, IDisposable).Dispose()
                End Try
            Finally
                If scCommand IsNot Nothing Then DirectCast(scCommand, IDisposable).Dispose()
            End Try

        Catch Ex As System.Threading.ThreadAbortException
            Throw
        Catch Ex As Exception
            Throw New ApplicationException("clsDbxContacts.GetDataTable: Error retrieving data from table ""xContacts"": " & Ex.Message, Ex)
        End Try

    End Function

#End Region

#End Region

End Class
