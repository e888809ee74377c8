Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbxAddresses

    ''' <summary>
    ''' Returns every row of xAddresses that satisfies all passed parameters. String values are
    ''' matched with LIKE, so "%" and "_" in them act as wildcards and must be bracketed, as in
    ''' "[%]", to match literally. Fill opens the connection if it is closed and closes it again
    ''' afterwards, and leaves an already open connection open. The parameter objects are added to
    ''' this method's command, and a SqlParameter can belong to only one parameter collection at a
    ''' time, so callers should build fresh parameter objects for each call.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxAddresses

        '------------------------------------------------------------------------------
        'GetDataSetLike(scConnection, aspParams) returns a typed DataSet filled with
        'the data from table "xAddresses" according to the passed selection parameters.
        'These parameters are expected to have the same name as the columns to which
        'they pertain (including the leading "@", as required).
        '
        'The names of the parameters are taken and a query is constructed
        'by selecting the specified columns from the table for records where the
        'columns equal the parameter values. The parameters, however, are assumed
        'to be like operands and therefore are used with SQL's LIKE operator (i.e.
        'it is expected that SQL wilcards or equal signs are present in the actual
        'parameter the user passes).
        '------------------------------------------------------------------------------

        Dim alstSelectors As Generic.List(Of String)
        Dim prmSelect As SqlClient.SqlParameter
        Dim strSql As String
        Dim dsxData As clsDsxAddresses

        Try
            alstSelectors = New Generic.List(Of String)

            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"
            ' ParameterName supplies both the bracketed column name and the placeholder, so it
            ' becomes part of the SQL text; only the values travel as parameters. Trim removes
            ' every leading and trailing "@", so "@SuburbID" gives "[SuburbID] = @SuburbID". The
            ' Value's type picks the operator. A String gets LIKE, and anything else, Nothing and
            ' DBNull included, gets "=". Under standard SQL null rules, "= NULL" matches no rows.
            ' A name without a leading "@" throws here, but that exception is caught below and
            ' wrapped like any other.
            For Each prmSelect In aspParams
                'make sure the parameter name has the leading "@"
                If Not prmSelect.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmSelect.ParameterName)

                'check if the value is a string
                If TypeOf prmSelect.Value Is String Then
                    'use the LIKE operator
                    alstSelectors.Add("[" & prmSelect.ParameterName.Trim("@"c) & "] LIKE " & prmSelect.ParameterName) 'e.g. "[CategoryID] LIKE @CategoryID"
                Else
                    'use a normal comparison
                    alstSelectors.Add("[" & prmSelect.ParameterName.Trim("@"c) & "] = " & prmSelect.ParameterName) 'e.g. "[CategoryID] = @CategoryID"
                End If
            Next
            ' With no parameters nothing is appended and every row of the table comes back.
            ' Conditions are joined with AND, so all must hold, e.g. "WHERE [AddressLine1] LIKE
            ' @AddressLine1 AND [SuburbID] = @SuburbID".
            If alstSelectors.Count > 0 Then strSql &= " WHERE " & Join(alstSelectors.ToArray, " AND ")

            'create a command object
            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection)

                'attach parameters to command object
                cmdSelect.Parameters.AddRange(aspParams)

                'create an SqlDataAdapter object
                Using adtData As New SqlClient.SqlDataAdapter(cmdSelect)

                    'create a new clsDsxAddresses object
                    dsxData = New clsDsxAddresses

                    'fill the DataSet
                    adtData.Fill(dsxData, "xAddresses")

                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            ' Rethrown with Throw rather than wrapped, so the abort raised by Response.Redirect
            ' keeps its own type and is not reported as a data error below.
            Throw
        Catch ex As Exception
            ' Every other failure, including the "@" check above and errors from Fill, leaves as
            ' an ApplicationException with the original kept as InnerException.
            Throw New ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        ' Reached only when Fill succeeded. No match gives an empty "xAddresses" table, never
        ' Nothing.
        Return dsxData
    End Function 'GetDataSetLike

    ''' <summary>
    ''' Same filter as GetDataSetLike. strOrderBy comes first because a ParamArray must be the last
    ''' parameter. The sort string must pass ValidatedOrderBy; Nothing or an invalid string fails
    ''' the whole call before any query runs.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxAddresses

        '------------------------------------------------------------------------------
        'GetDataSetLikeSort(strOrderBy, scConnection, aspParams) returns a typed DataSet filled with
        'the data from table "xAddresses" according to the passed selection parameters.
        'These parameters are expected to have the same name as the columns to which
        'they pertain (including the leading "@", as required).
        '
        'The names of the parameters are taken and a query is constructed
        'by selecting the specified columns from the table for records where the
        'columns equal the parameter values. The parameters, however, are assumed
        'to be like operands and therefore are used with SQL's LIKE operator (i.e.
        'it is expected that SQL wilcards or equal signs are present in the actual
        'parameter the user passes).  The returned data is also sorted according
        'to the strOrderBy string.
        '------------------------------------------------------------------------------

        Dim alstSelectors As Generic.List(Of String)
        Dim prmSelect As SqlClient.SqlParameter
        Dim strSql As String
        Dim dsxData As clsDsxAddresses

        Try
            alstSelectors = New Generic.List(Of String)

            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"
            For Each prmSelect In aspParams
                'make sure the parameter name has the leading "@"
                If Not prmSelect.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmSelect.ParameterName)

                'check if the value is a string
                If TypeOf prmSelect.Value Is String Then
                    'use the LIKE operator
                    alstSelectors.Add("[" & prmSelect.ParameterName.Trim("@"c) & "] LIKE " & prmSelect.ParameterName) 'e.g. "[CategoryID] LIKE @CategoryID"
                Else
                    'use a normal comparison
                    alstSelectors.Add("[" & prmSelect.ParameterName.Trim("@"c) & "] = " & prmSelect.ParameterName) 'e.g. "[CategoryID] = @CategoryID"
                End If
            Next
            If alstSelectors.Count > 0 Then strSql &= " WHERE " & Join(alstSelectors.ToArray, " AND ")
            ' Appended after WHERE because SQL requires ORDER BY to follow it. The check runs
            ' before the command is created, so a bad sort string never reaches the server.
            strSql &= " ORDER BY " & ValidatedOrderBy(strOrderBy)

            'create a command object
            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection)

                'attach parameters to command object
                cmdSelect.Parameters.AddRange(aspParams)

                'create an SqlDataAdapter object
                Using adtData As New SqlClient.SqlDataAdapter(cmdSelect)

                    'create a new clsDsxAddresses object
                    dsxData = New clsDsxAddresses

                    'fill the DataSet
                    adtData.Fill(dsxData, "xAddresses")

                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        Return dsxData
    End Function 'GetDataSetLikeSort

    ''' <summary>
    ''' Looks up one AddressID. AddWithValue with a Long sends the value as bigint. An unknown ID
    ''' gives an empty table, not an error.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngAddressID As Long) As clsDsxAddresses

        '------------------------------------------------------------------------------
        'GetDataSet(scConnection, lngAddressID) returns a typed DataSet filled with the 
        'data from table "xAddresses" for records where [AddressID] = @AddressID
        '------------------------------------------------------------------------------

        Dim strSql As String
        Dim dsxData As clsDsxAddresses

        Try
            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]" & _
                    " WHERE [AddressID] = @AddressID"

            'create a command object
            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection)

                'attach parameters
                cmdSelect.Parameters.AddWithValue("@AddressID", lngAddressID)

                'create a SqlDataAdapter object
                Using adtData As New SqlClient.SqlDataAdapter(cmdSelect)

                    'create a new clsDsxAddresses object
                    dsxData = New clsDsxAddresses

                    'fill the DataSet
                    adtData.Fill(dsxData, "xAddresses")

                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        Return dsxData
    End Function 'GetDataSet

    ''' <summary>
    ''' Only rows with this AddressID are sorted, yet strOrderBy is still validated and fails the
    ''' call if invalid.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngAddressID As Long) As clsDsxAddresses

        '------------------------------------------------------------------------------
        'GetDataSetSort(strOrderBy, scConnection, lngAddressID) returns a typed DataSet filled with the 
        'data from table "xAddresses" for records where [AddressID] = @AddressID.
        'The returned data is sorted according to the strOrderBy string.
        '------------------------------------------------------------------------------

        Dim strSql As String
        Dim dsxData As clsDsxAddresses

        Try
            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]" & _
                    " WHERE [AddressID] = @AddressID" & _
                    " ORDER BY " & ValidatedOrderBy(strOrderBy)

            'create a command object
            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection)

                'attach parameters
                cmdSelect.Parameters.AddWithValue("@AddressID", lngAddressID)

                'create a SqlDataAdapter object
                Using adtData As New SqlClient.SqlDataAdapter(cmdSelect)

                    'create a new clsDsxAddresses object
                    dsxData = New clsDsxAddresses

                    'fill the DataSet
                    adtData.Fill(dsxData, "xAddresses")

                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataSet: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        Return dsxData
    End Function 'GetDataSetSort

    ''' <summary>
    ''' Runs the same query as GetDataSet(scConnection, lngAddressID); only the error message prefix
    ''' differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal lngAddressID As Long) As clsDsxAddresses

        '------------------------------------------------------------------------------
        'GetRecord(scConnection, lngAddressID) returns a typed DataSet filled with the 
        'data from table "xAddresses" for records where [AddressID] = @AddressID
        '------------------------------------------------------------------------------

        Dim strSql As String
        Dim dsxData As clsDsxAddresses

        Try
            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]" & _
                    " WHERE [AddressID] = @AddressID"

            'create a command object
            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection)

                'attach parameters
                cmdSelect.Parameters.AddWithValue("@AddressID", lngAddressID)

                'create a SqlDataAdapter object
                Using adtData As New SqlClient.SqlDataAdapter(cmdSelect)

                    'create a new clsDsxAddresses object
                    dsxData = New clsDsxAddresses

                    'fill the DataSet
                    adtData.Fill(dsxData, "xAddresses")

                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetRecord: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        Return dsxData
    End Function 'GetRecord

    ''' <summary>
    ''' Every parameter is compared with "=" whatever its type, so a string value is matched exactly
    ''' and "%" or "_" in it are literal characters. The single-record expectation is not enforced.
    ''' All matching rows are returned, and with no parameters the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsxAddresses

        '============================================================================
        'GetRecord(aspParams) returns a typed DataSet filled with the data
        'from table "xAddresses" according to the passed parameters.
        'These parameters are expected to have the same name as the columns to which
        'they pertain (including the leading "@", as required).
        '
        'The names of the parameters are taken and a query is constructed by selecting
        'the specified columns from the table for records where the columns equal
        'the parameter values.
        'It is expected that the primary keys will be provided, resulting in the
        'return of a single record.
        '============================================================================

        Dim alstSelectors As Generic.List(Of String)
        Dim prmSelect As System.Data.SqlClient.SqlParameter
        Dim strSql As String
        Dim dsxData As clsDsxAddresses

        Try
            alstSelectors = New Generic.List(Of String)

            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"
            For Each prmSelect In aspParams
                'make sure the parameter name has the leading "@"
                If Not prmSelect.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmSelect.ParameterName)

                ' Unlike the Like methods there is no type test here, so a String "@AddressLine1"
                ' gives "[AddressLine1] = @AddressLine1".
                alstSelectors.Add("[" & prmSelect.ParameterName.Trim("@"c) & "] = " & prmSelect.ParameterName) 'e.g. "[CategoryID] = @CategoryID"
            Next
            ' With no parameters nothing is appended, so the call returns the whole table despite
            ' the single-record expectation.
            If alstSelectors.Count > 0 Then strSql &= " WHERE " & Join(alstSelectors.ToArray, " AND ")

            'create a command object
            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection)

                'attach parameters to command object
                cmdSelect.Parameters.AddRange(aspParams)

                'create a Sql.SqlClient.SqlDataAdapter object
                Using adtData As New SqlClient.SqlDataAdapter(cmdSelect)

                    'create a new clsDsxAddresses object
                    dsxData = New clsDsxAddresses

                    'fill the DataSet
                    adtData.Fill(dsxData, "xAddresses")

                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetRecord: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        Return dsxData
    End Function 'GetRecord

    ''' <summary>
    ''' Builds the same query as GetDataSetLike. The single-record expectation is not checked, so a
    ''' pattern can return many rows, and no parameters return the whole table.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlClient.SqlConnection, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsxAddresses

        '------------------------------------------------------------------------------
        'GetRecordLike(scConnection, aspParams) returns a typed DataSet filled with
        'the data from table "xAddresses" according to the passed selection parameters.
        'These parameters are expected to have the same name as the columns to which
        'they pertain (including the leading "@", as required).
        '
        'The names of the parameters are taken and a query is constructed
        'by selecting the specified columns from the table for records where the
        'columns equal the parameter values. The parameters, however, are assumed
        'to be like operands and therefore are used with SQL's LIKE operator (i.e.
        'it is expected that SQL wilcards or equal signs are present in the actual
        'parameter the user passes).
        '
        'It is expected that the primary keys will be provided, resulting in the
        'return of a single record.
        '------------------------------------------------------------------------------

        Dim alstSelectors As Generic.List(Of String)
        Dim prmSelect As SqlClient.SqlParameter
        Dim strSql As String
        Dim dsxData As clsDsxAddresses

        Try
            alstSelectors = New Generic.List(Of String)

            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"
            For Each prmSelect In aspParams
                'make sure the parameter name has the leading "@"
                If Not prmSelect.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmSelect.ParameterName)

                'check if the value is a string
                If TypeOf prmSelect.Value Is String Then
                    'use the LIKE operator
                    alstSelectors.Add("[" & prmSelect.ParameterName.Trim("@"c) & "] LIKE " & prmSelect.ParameterName) 'e.g. "[CategoryID] LIKE @CategoryID"
                Else
                    'use a normal comparison
                    alstSelectors.Add("[" & prmSelect.ParameterName.Trim("@"c) & "] = " & prmSelect.ParameterName) 'e.g. "[CategoryID] = @CategoryID"
                End If
            Next
            If alstSelectors.Count > 0 Then strSql &= " WHERE " & Join(alstSelectors.ToArray, " AND ")

            'create a command object
            Using cmdSelect As New SqlClient.SqlCommand(strSql, scConnection)

                'attach parameters to command object
                cmdSelect.Parameters.AddRange(aspParams)

                'create an SqlDataAdapter object
                Using adtData As New SqlClient.SqlDataAdapter(cmdSelect)

                    'create a new clsDsxAddresses object
                    dsxData = New clsDsxAddresses

                    'fill the DataSet
                    adtData.Fill(dsxData, "xAddresses")

                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetRecord: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        Return dsxData
    End Function 'GetRecordLike


    ''' <summary>
    ''' There is no WHERE and no ORDER BY, so which row counts as "first" is not defined by SQL and
    ''' may change between calls. Fill still reads every row of the table before the first is kept,
    ''' and an empty table returns Nothing. stTransaction may be Nothing. When the connection has a
    ''' pending local transaction, SqlCommand requires that transaction here, or execution throws.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal stTransaction As System.Data.SqlClient.SqlTransaction) _
            As clsDbxAddresses.clsDrxAddresses

        '-----------------------------------------------------------------------------------------------------
        'GetDataRow() returns a typed clsDrxAddresses object (which inherits from
        'DataRow) filled with the data from the first record (if it exists) from
        'the table "xAddresses" according to the passed parameters.
        'The purpose of this routine is to provide a way to retrieve a DataRow
        'inexpensively (i.e. without having to read a DataSet into memory).
        '-----------------------------------------------------------------------------------------------------

        Dim drxData As clsDbxAddresses.clsDrxAddresses = Nothing
        Dim strSql As String
        Dim cmdSelect As System.Data.SqlClient.SqlCommand
        Dim adtAddresses As System.Data.SqlClient.SqlDataAdapter
        Dim dtxData As clsDbxAddresses.clsDtxAddresses

        Try
            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'create a command object
            cmdSelect = New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
            ' The Finally blocks dispose the table, the adapter and the command in that order,
            ' innermost first, on success and on failure alike. The returned row remains a member
            ' of dtxData's Rows, so drxData.Table still reaches that table.
            Try
                'create an SqlDataAdapter object
                adtAddresses = New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                Try
                    'use a DataTable instead (this results in an SqlDataReader call, which is fast)
                    dtxData = New clsDbxAddresses.clsDtxAddresses
                    Try
                        'fill the DataTable
                        adtAddresses.Fill(dtxData)

                        'if we got a record
                        If dtxData.Rows.Count > 0 Then
                            'return it
                            drxData = dtxData.Rows(0)
                        End If
                    Finally
                        If dtxData IsNot Nothing Then dtxData.Dispose()
                    End Try
                Finally
                    If adtAddresses IsNot Nothing Then adtAddresses.Dispose()
                End Try
            Finally
                If cmdSelect IsNot Nothing Then cmdSelect.Dispose()
            End Try
        Catch exThreadAbort As System.Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataRow: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        'return the row to the caller
        Return drxData
    End Function 'GetDataRow

    ''' <summary>
    ''' Matches every parameter with "=" and keeps only the first row read. Nothing means no row
    ''' matched, which is what a duplicate check tests for. With several matches the chosen row is
    ''' not defined, since no ORDER BY is given. With no parameters it behaves like the
    ''' parameterless overload and returns an arbitrary row.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) _
            As clsDbxAddresses.clsDrxAddresses

        '----------------------------------------------------------------------------------------------------------------
        'GetDataRow(aspParams) returns a typed clsDrxAddresses object (which inherits
        'from DataRow) filled with the data from the first record (if it exists)
        'from the table "xAddresses" according to the passed parameters.
        'These parameters are expected to have the same name as the columns
        'to which they pertain (including the leading "@", as required).
        '
        'The names of the parameters are taken and a query is constructed by selecting
        'the specified columns from the table for records where the columns equal
        'the parameter values.
        '
        'This returned DataRow is intended for lightweight use where high-performance
        'is required, for example, in determining if a DataRow exists for the purpose
        'of preventing duplicate (primary key) entries.
        '----------------------------------------------------------------------------------------------------------------

        Dim alstSelectors As Generic.List(Of String)
        Dim prmSelect As System.Data.SqlClient.SqlParameter
        Dim drxData As clsDbxAddresses.clsDrxAddresses = Nothing
        Dim strSql As String
        Dim cmdSelect As System.Data.SqlClient.SqlCommand
        Dim adtData As System.Data.SqlClient.SqlDataAdapter
        Dim dtxData As clsDbxAddresses.clsDtxAddresses

        Try
            alstSelectors = New Generic.List(Of String)

            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"
            For Each prmSelect In aspParams
                'make sure the parameter name has the leading "@"
                If Not prmSelect.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmSelect.ParameterName)

                alstSelectors.Add("[" & prmSelect.ParameterName.Trim("@"c) & "] = " & prmSelect.ParameterName) 'e.g. "[CategoryID] = @CategoryID"
            Next
            ' Conditions are joined with AND. Leaving out a key column widens the match, and only
            ' the first row read is then returned.
            If alstSelectors.Count > 0 Then strSql &= " WHERE " & Join(alstSelectors.ToArray, " AND ")

            'create a command object
            cmdSelect = New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
            Try
                'attach parameters to command object
                cmdSelect.Parameters.AddRange(aspParams)

                'create a Sql.SqlClient.SqlDataAdapter object
                adtData = New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                Try
                    'use a DataTable instead (this results in an SqlDataReader call, which is fast)
                    dtxData = New clsDbxAddresses.clsDtxAddresses
                    Try
                        'fill the DataTable
                        adtData.Fill(dtxData)

                        'if we got a record
                        If dtxData.Rows.Count > 0 Then
                            'return it
                            drxData = dtxData.Rows(0)
                        End If
                    Finally
                        If dtxData IsNot Nothing Then dtxData.Dispose()
                    End Try
                Finally
                    If adtData IsNot Nothing Then adtData.Dispose()
                End Try
            Finally
                If cmdSelect IsNot Nothing Then cmdSelect.Dispose()
            End Try
        Catch exThreadAbort As System.Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataRow: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        'return the row to the caller
        Return drxData
    End Function 'GetDataRow

    ''' <summary>
    ''' Same as the equality overload, except String values use LIKE. A pattern that matches several
    ''' rows still yields just one, with no defined choice among them.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
            ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
            As clsDbxAddresses.clsDrxAddresses

        '----------------------------------------------------------------------------------------------------------------
        'GetDataRowLike(aspParams) returns a typed clsDrxAddresses object (which inherits
        'from DataRow) filled with the data from the first record (if it exists)
        'from the table "xAddresses" according to the passed parameters.
        'These parameters are expected to have the same name as the columns
        'to which they pertain (including the leading "@", as required).
        '
        'The names of the parameters are taken and a query is constructed by selecting
        'the specified columns from the table for records where the columns equal
        'the parameter values.  The parameters, however, are assumed to be like operands and therefore are used 
        'with SQL's LIKE operator (i.e. it is expected that SQL wilcards or equal signs are present in the 
        'actual parameter the user passes).
        '
        'This returned DataRow is intended for lightweight use where high-performance
        'is required, for example, in determining if a DataRow exists for the purpose
        'of preventing duplicate (primary key) entries.
        '----------------------------------------------------------------------------------------------------------------

        Dim alstSelectors As Generic.List(Of String)
        Dim prmSelect As SqlClient.SqlParameter
        Dim drxData As clsDbxAddresses.clsDrxAddresses = Nothing
        Dim strSql As String
        Dim cmdSelect As SqlClient.SqlCommand
        Dim adtData As SqlClient.SqlDataAdapter
        Dim dtxData As clsDbxAddresses.clsDtxAddresses

        Try
            alstSelectors = New Generic.List(Of String)

            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"
            For Each prmSelect In aspParams
                'make sure the parameter name has the leading "@"
                If Not prmSelect.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & prmSelect.ParameterName)

                'check if the value is a string
                If TypeOf prmSelect.Value Is String Then
                    'use the LIKE operator
                    alstSelectors.Add("[" & prmSelect.ParameterName.Trim("@"c) & "] LIKE " & prmSelect.ParameterName) 'e.g. "[CategoryID] LIKE @CategoryID"
                Else
                    'use a normal comparison
                    alstSelectors.Add("[" & prmSelect.ParameterName.Trim("@"c) & "] = " & prmSelect.ParameterName) 'e.g. "[CategoryID] = @CategoryID"
                End If
            Next
            ' A parameter list mixing strings and other values yields mixed operators, e.g.
            ' "[AddressLine1] LIKE @AddressLine1 AND [AddressID] = @AddressID".
            If alstSelectors.Count > 0 Then strSql &= " WHERE " & Join(alstSelectors.ToArray, " AND ")

            'create a command object
            cmdSelect = New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
            Try
                'attach parameters to command object
                cmdSelect.Parameters.AddRange(aspParams)

                'create a Sql.SqlClient.SqlDataAdapter object
                adtData = New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                Try
                    'use a DataTable instead (this results in an SqlDataReader call, which is fast)
                    dtxData = New clsDbxAddresses.clsDtxAddresses
                    Try
                        'fill the DataTable
                        adtData.Fill(dtxData)

                        'if we got a record
                        If dtxData.Rows.Count > 0 Then
                            'return it
                            drxData = dtxData.Rows(0)
                        End If
                    Finally
                        If dtxData IsNot Nothing Then dtxData.Dispose()
                    End Try
                Finally
                    If adtData IsNot Nothing Then adtData.Dispose()
                End Try
            Finally
                If cmdSelect IsNot Nothing Then cmdSelect.Dispose()
            End Try
        Catch exThreadAbort As System.Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataRow: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        'return the row to the caller
        Return drxData
    End Function 'GetDataRowLike

    ''' <summary>
    ''' Returns Nothing when no row has this AddressID. The ID travels as a bigint parameter, and
    ''' stTransaction must be the connection's pending transaction if it has one.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
            ByVal lngAddressID As Long) As clsDbxAddresses.clsDrxAddresses

        '------------------------------------------------------------------------------------------------------
        'GetDataRow(lngAddressID) returns a typed clsDrxAddresses object (which inherits 
        'from DataRow) filled with the record from table "xAddresses"
        'for the record where the [AddressID] = lngAddressID.
        'The purpose of this routine is to provide a way to retrieve a DataRow
        'inexpensively (i.e. without having to read a DataSet into memory).
        '------------------------------------------------------------------------------------------------------

        Dim drxData As clsDbxAddresses.clsDrxAddresses = Nothing
        Dim strSql As String
        Dim cmdSelect As System.Data.SqlClient.SqlCommand
        Dim adtAddresses As System.Data.SqlClient.SqlDataAdapter
        Dim dtxData As clsDbxAddresses.clsDtxAddresses

        Try
            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]" & _
               " WHERE [AddressID] = @AddressID"

            'create a command object
            cmdSelect = New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
            Try
                'attach parameters
                cmdSelect.Parameters.AddWithValue("@AddressID", lngAddressID)

                'create an SqlDataAdapter object
                adtAddresses = New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                Try
                    'use a DataTable instead (this results in an SqlDataReader call, which is fast)
                    dtxData = New clsDbxAddresses.clsDtxAddresses
                    Try
                        'fill the DataTable
                        adtAddresses.Fill(dtxData)

                        'if we got a record
                        If dtxData.Rows.Count > 0 Then
                            'return it
                            drxData = dtxData.Rows(0)
                        End If
                    Finally
                        If dtxData IsNot Nothing Then dtxData.Dispose()
                    End Try
                Finally
                    If adtAddresses IsNot Nothing Then adtAddresses.Dispose()
                End Try
            Finally
                If cmdSelect IsNot Nothing Then cmdSelect.Dispose()
            End Try
        Catch exThreadAbort As System.Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataRow: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        'return the row to the caller
        Return drxData
    End Function 'GetDataRow

    ''' <summary>
    ''' Reads every row of the table. Unlike GetDataRow, the table is not disposed here, because it
    ''' is handed to the caller, who then owns it; only the adapter and command are disposed.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal stTransaction As System.Data.SqlClient.SqlTransaction) _
            As clsDbxAddresses.clsDtxAddresses

        '------------------------------------------------------------------------------
        'GetDataTable() returns a typed clsDtxAddresses object (which 
        'inherits from DataTable) filled with the entire table "xAddresses".
        'The purpose of this routine is to provide a way to retrieve a DataTable
        'inexpensively (i.e. without having to read a DataSet into memory).
        '------------------------------------------------------------------------------

        Dim strSql As String
        Dim dtxData As clsDbxAddresses.clsDtxAddresses
        Dim cmdSelect As System.Data.SqlClient.SqlCommand
        Dim adtAddresses As System.Data.SqlClient.SqlDataAdapter

        Try
            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]"

            'create a command object
            cmdSelect = New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
            Try
                'create an SqlDataAdapter object
                adtAddresses = New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                Try
                    'create a new clsDtxAddresses object
                    dtxData = New clsDbxAddresses.clsDtxAddresses

                    'fill the DataTable 
                    adtAddresses.Fill(dtxData)
                Finally
                    If adtAddresses IsNot Nothing Then adtAddresses.Dispose()
                End Try
            Finally
                If cmdSelect IsNot Nothing Then cmdSelect.Dispose()
            End Try
        Catch exThreadAbort As System.Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        'return the DataTable to the caller
        Return dtxData
    End Function 'GetDataTable

    ''' <summary>
    ''' Same as GetDataTable, with strOrderBy passed through ValidatedOrderBy before it is appended.
    ''' An invalid order throws before the command is created and reaches the caller wrapped in an
    ''' ApplicationException.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, _
            ByVal stTransaction As System.Data.SqlClient.SqlTransaction) _
            As clsDbxAddresses.clsDtxAddresses

        '------------------------------------------------------------------------------
        'GetDataTableSort() returns a typed clsDtxAddresses object (which 
        'inherits from DataTable) filled with the entire table "xAddresses".
        '
        'The purpose of this routine is to provide a way to retrieve a DataTable
        'inexpensively (i.e. without having to read a DataSet into memory).
        '
        'The returned data is sorted according to the strOrderBy string.
        '------------------------------------------------------------------------------

        Dim strSql As String
        Dim dtxData As clsDbxAddresses.clsDtxAddresses
        Dim cmdSelect As System.Data.SqlClient.SqlCommand
        Dim adtAddresses As System.Data.SqlClient.SqlDataAdapter

        Try
            'assemble query
            strSql = "SELECT [AddressID], [AddressLine1], [AddressLine2], [SuburbID], [StateID], [AddressTypeID], [PostcodeID], [CountryID], [CompanyID] FROM [xAddresses]" & _
                " ORDER BY " & ValidatedOrderBy(strOrderBy)

            'create a command object
            cmdSelect = New System.Data.SqlClient.SqlCommand(strSql, scConnection, stTransaction)
            Try
                'create an SqlDataAdapter object
                adtAddresses = New System.Data.SqlClient.SqlDataAdapter(cmdSelect)
                Try
                    'create a new clsDtxAddresses object
                    dtxData = New clsDbxAddresses.clsDtxAddresses

                    'fill the DataTable 
                    adtAddresses.Fill(dtxData)
                Finally
                    If adtAddresses IsNot Nothing Then adtAddresses.Dispose()
                End Try
            Finally
                If cmdSelect IsNot Nothing Then cmdSelect.Dispose()
            End Try
        Catch exThreadAbort As System.Threading.ThreadAbortException 'occurs when a Response.Redirect() is called
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAddresses.GetDataTable: Error retrieving data from table ""xAddresses"": " & ex.Message, ex)
        End Try

        'return the DataTable to the caller
        Return dtxData
    End Function 'GetDataTableSort

    ''' <summary>
    ''' Column names in ORDER BY cannot be sent as SQL parameters, so every sort string is checked
    ''' here before it is concatenated into a query. The accepted form is a comma list of names.
    ''' Each name is either bracketed or starts with a letter or underscore, may be qualified with
    ''' dots, and may be followed by ASC or DESC in any case. "[AddressLine1] desc, SuburbID"
    ''' passes, while "2 DESC", "AddressID;" and an empty or blank string fail. Names are not
    ''' checked against the table, so an unknown column fails only when SQL Server runs the query.
    ''' </summary>
    Private Shared Function ValidatedOrderBy(ByVal strOrderBy As String) As String

        '------------------------------------------------------------------------------
        'ValidatedOrderBy(strOrderBy) returns strOrderBy if it only consists of
        'column names (optionally bracketed or qualified), each optionally followed
        'by ASC or DESC and separated by commas.
        '------------------------------------------------------------------------------

        Const strColumn As String = "(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*)(\.(\[[^\]]+\]|[A-Za-z_][A-Za-z0-9_]*))*(\s+(ASC|DESC))?"

        ' Nothing is tested first and OrElse stops there, because Regex.IsMatch throws
        ' ArgumentNullException on a null input.
        If strOrderBy Is Nothing OrElse _
                Not System.Text.RegularExpressions.Regex.IsMatch(strOrderBy, "^\s*" & strColumn & "(\s*,\s*" & strColumn & ")*\s*$", _
                    System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then
            ' This is raised before any command exists. Inside the callers' Try it is caught and
            ' rethrown wrapped in an ApplicationException, so callers see the ArgumentException
            ' only as InnerException.
            Throw New ArgumentException("Invalid sort order: " & strOrderBy)
        End If

        ' The string is returned unchanged, surrounding whitespace included. The pattern allows
        ' that whitespace, so the SQL it lands in stays valid.
        Return strOrderBy
    End Function 'ValidatedOrderBy

End Class 'clsDbxAddresses
