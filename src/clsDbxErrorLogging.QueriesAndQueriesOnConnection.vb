Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbxErrorLogging

    'Allowed sort expression: column names (optionally bracketed or dotted), each with an optional ASC/DESC
    Private Const strOrderByPattern As String = "^\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?(\s*,\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?)*\s*$"

#Region " xErrorLogging.Select Methods "

#Region " Get Methods "

#Region " Get DataSet "

    ''' <summary>
    ''' Retrieves record(s) from database into DataSet.  Since this uses the "LIKE" and "=" operators,
    ''' wildcard character options (_ and %) are available.
    ''' </summary>
    ''' <returns>[clsDsxErrorLogging].</returns>
    ''' <remarks>Only parameters with values are used in the filter. Multiple parameters are separated with an 'AND'.</remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxErrorLogging

        ' This is returned only when the Try completes. Every failure path throws, so callers
        ' never receive an unassigned DataSet.
        Dim dsxErrorLogging As clsDsxErrorLogging

        Try

            ' ** Dynamic SQL Parameters Method
            'Create a new dynamic parameters array
            Dim alsDynamicParams As New List(Of String)
            'Retain a reference to the SQL Parameter
            Dim spCurrent As SqlParameter

            ' ** SQL Command Creation, Basic Part
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging]"

            ' With no parameters nothing is added, no WHERE clause is appended and every row of
            ' the table is returned. Conditions are joined with AND, so each extra parameter
            ' narrows the result.
            For Each spCurrent In aspParams

                ' The column name is taken from the parameter name with the '@' trimmed, so
                ' "@LogDescription" becomes "[LogDescription] LIKE @LogDescription". A name
                ' without the leading '@' would not be a valid SQL Server parameter reference, so
                ' it is rejected before any SQL is built.
                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If

                ' The operator follows the runtime type of Value, not the column type. A String
                ' value gets LIKE, anything else gets "=". A Nothing or DBNull value is not a
                ' String, and "= NULL" matches no rows under SQL Server's default ANSI_NULLS
                ' setting.
                If TypeOf spCurrent.Value Is String Then
                    'Use the like operator (for wildcard searching) for Strings
                    alsDynamicParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    'Use the equals operator
                    alsDynamicParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If

            Next

            ' ** SQL Command Creation, Dynamic Part
            'If there are parameters, add them to the SQL, otherwise don't filter
            If alsDynamicParams.Count > 0 Then strSQLCmd &= " WHERE " & Join(alsDynamicParams.ToArray, " AND ")

            ' This method owns the connection. Using closes and disposes it even when Fill throws,
            ' so the explicit Close below only runs on the success path.
            Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)
                scConn.Open()

                ' A SqlParameter can belong to only one SqlParameterCollection, so callers must
                ' pass new SqlParameter instances to each call rather than ones already given to
                ' an earlier command.
                Using scmdGet As New SqlCommand(strSQLCmd, scConn)
                    'Add the dynamic parameters
                    scmdGet.Parameters.AddRange(aspParams)

                    ' Filling under the name "xErrorLogging" maps the rows into the typed table of
                    ' that name. With a different name the adapter would add a separate untyped
                    ' table instead.
                    Using sdaGet As New SqlDataAdapter(scmdGet)
                        'Create the DataSet
                        dsxErrorLogging = New clsDsxErrorLogging
                        'Fill the DataSet
                        sdaGet.Fill(dsxErrorLogging, "xErrorLogging")
                    End Using
                End Using

                scConn.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            ' The ThreadAbortException handler above must stay ahead of this one, or the abort
            ' would be wrapped here as an ApplicationException. The original exception is kept as
            ' InnerException.
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the DataSet
        Return dsxErrorLogging

    End Function

    ''' <summary>
    ''' Retrieves record(s) from database into DataSet.  Since this uses the "LIKE" and "=" operators,
    ''' wildcard character options (_ and %) are available.  Resulting DataTable is sorted
    ''' based on the <paramref name="strOrderBy"/> being passed into the function.
    ''' </summary>
    ''' <param name="strOrderBy">Columns to sort by (comma delimited).</param>
    ''' <returns>[clsDsxErrorLogging].</returns>
    ''' <remarks>Only parameters with values are used in the filter. Multiple parameters are separated with an 'AND'.</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsxErrorLogging

        Dim dsxErrorLogging As clsDsxErrorLogging

        Try

            ' ** Dynamic SQL Parameters Method
            'Create a new dynamic parameters array
            Dim alsDynamicParams As New List(Of String)
            'Retain a reference to the SQL Parameter
            Dim spCurrent As SqlParameter

            ' ** SQL Command Creation, Basic Part
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging]"

            ' The WHERE clause is built from the parameters first because ORDER BY must come after
            ' it in the statement.
            For Each spCurrent In aspParams

                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If

                If TypeOf spCurrent.Value Is String Then
                    'Use the like operator (for wildcard searching) for Strings
                    alsDynamicParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    'Use the equals operator
                    alsDynamicParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If

            Next

            ' ** SQL Command Creation, Dynamic Part
            'If there are parameters, add them to the SQL, otherwise don't filter
            If alsDynamicParams.Count > 0 Then strSQLCmd &= " WHERE " & Join(alsDynamicParams.ToArray, " AND ")
            ' ORDER BY text can't be sent as a SQL parameter, so it is checked against
            ' strOrderByPattern before it is concatenated. "LogDate DESC, [LogId]" passes. An
            ' empty string, or text with a semicolon, quote or parenthesis, fails and raises this
            ' exception. IgnoreCase lets "asc" and "desc" through.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, strOrderByPattern, RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            strSQLCmd &= " ORDER BY " & strOrderBy

            Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)
                scConn.Open()

                Using scmdGet As New SqlCommand(strSQLCmd, scConn)
                    'Add the dynamic parameters
                    scmdGet.Parameters.AddRange(aspParams)

                    Using sdaGet As New SqlDataAdapter(scmdGet)
                        'Create the DataSet
                        dsxErrorLogging = New clsDsxErrorLogging
                        'Fill the DataSet
                        sdaGet.Fill(dsxErrorLogging, "xErrorLogging")
                    End Using
                End Using

                scConn.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the DataSet
        Return dsxErrorLogging

    End Function

    ''' <summary>
    ''' Retrieves record(s) from database into DataSet based on primary key(s).
    ''' </summary>
    ''' <returns>[clsDsxErrorLogging].</returns>
    ''' <remarks>Only Primary key(s) are used in the filter. Multiple primary keys are separated with an 'AND'.</remarks>
    Friend Shared Function GetDataSet(ByVal lngLogId As Long) As clsDsxErrorLogging

        ' When no row has this LogId, the DataSet is still returned, not Nothing, with no rows
        ' filled.
        Dim dsxErrorLogging As clsDsxErrorLogging

        Try

            ' ** SQL Command Creation
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging] WHERE " & _
                                      "[LogId] = @LogId"

            Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)
                scConn.Open()

                ' AddWithValue infers the SQL type from the Long, so @LogId is sent as bigint.
                Using scmdGet As New SqlCommand(strSQLCmd, scConn)
                    'Add the parameter(s)
                    scmdGet.Parameters.AddWithValue("@LogId", lngLogId)

                    Using sdaGet As New SqlDataAdapter(scmdGet)
                        'Create the DataSet
                        dsxErrorLogging = New clsDsxErrorLogging
                        'Fill the DataSet
                        sdaGet.Fill(dsxErrorLogging, "xErrorLogging")
                    End Using
                End Using

                scConn.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the DataSet
        Return dsxErrorLogging

    End Function

    ''' <summary>
    ''' Retrieves record(s) from database into DataSet based on primary key(s).  Resulting 
    ''' DataTable is sorted based on the <paramref name="strOrderBy"/> being passed 
    ''' into the function.
    ''' </summary>
    ''' <returns>[clsDsxErrorLogging].</returns>
    ''' <remarks>Only Primary key(s) are used in the filter. Multiple primary keys are separated with an 'AND'.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngLogId As Long) As clsDsxErrorLogging

        Dim dsxErrorLogging As clsDsxErrorLogging

        Try

            ' The check runs before strSQLCmd is built because strOrderBy is copied into the
            ' command text verbatim.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, strOrderByPattern, RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' ** SQL Command Creation
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging] WHERE " & _
                                      "[LogId] = @LogId ORDER BY " & strOrderBy

            Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)
                scConn.Open()

                Using scmdGet As New SqlCommand(strSQLCmd, scConn)
                    'Add the parameter(s)
                    scmdGet.Parameters.AddWithValue("@LogId", lngLogId)

                    Using sdaGet As New SqlDataAdapter(scmdGet)
                        'Create the DataSet
                        dsxErrorLogging = New clsDsxErrorLogging
                        'Fill the DataSet
                        sdaGet.Fill(dsxErrorLogging, "xErrorLogging")
                    End Using
                End Using

                scConn.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the DataSet
        Return dsxErrorLogging

    End Function

    ''' <summary>
    ''' Retrieves record from database into DataSet based on primary key(s).
    ''' </summary>
    ''' <returns>[clsDsxErrorLogging].</returns>
    ''' <remarks>Only Primary key(s) are used in the filter. Multiple primary keys are separated with an 'AND'.
    ''' DataSet has two methods that read data and get the first DataRow from the DataSet: .GetDataRow() or .GetDataRowList()
    ''' </remarks>
    Friend Shared Function GetRecord(ByVal lngLogId As Long) As clsDsxErrorLogging

        ' This runs the same query as GetDataSet(Long). The result is a whole DataSet, not a
        ' single row.
        Dim dsxErrorLogging As clsDsxErrorLogging

        Try

            ' ** SQL Command Creation
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging] WHERE " & _
                                      "[LogId] = @LogId"

            Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)
                scConn.Open()

                Using scmdGet As New SqlCommand(strSQLCmd, scConn)
                    'Add the parameter(s)
                    scmdGet.Parameters.AddWithValue("@LogId", lngLogId)

                    Using sdaGet As New SqlDataAdapter(scmdGet)
                        'Create the DataSet
                        dsxErrorLogging = New clsDsxErrorLogging
                        'Fill the DataSet
                        sdaGet.Fill(dsxErrorLogging, "xErrorLogging")
                    End Using
                End Using

                scConn.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetRecord: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the DataSet
        Return dsxErrorLogging

    End Function

    ''' <summary>
    ''' Retrieves record(s) from database into DataSet.  Since this uses the "=" operator wildcard characters 
    ''' (_ and %) will NOT work as intended.
    ''' </summary>
    ''' <returns>[clsDsxErrorLogging].</returns>
    ''' <remarks>Only parameters with values are used in the filter. Multiple parameters are separated with an 'AND'.</remarks>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsxErrorLogging

        Dim dsxErrorLogging As clsDsxErrorLogging

        Try

            ' ** Dynamic SQL Parameters Method
            'Create a new dynamic parameters array
            Dim alsDynamicParams As New List(Of String)
            'Retain a reference to the SQL Parameter
            Dim spCurrent As SqlParameter

            ' ** SQL Command Creation, Basic Part
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging]"

            ' Every parameter uses "=" here, so '%' and '_' in a string value are matched
            ' literally rather than as wildcards.
            For Each spCurrent In aspParams

                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If

                'Use the equals operator
                alsDynamicParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
            Next

            ' ** SQL Command Creation, Dynamic Part
            'If there are parameters, add them to the SQL, otherwise don't filter
            If alsDynamicParams.Count > 0 Then strSQLCmd &= " WHERE " & Join(alsDynamicParams.ToArray, " AND ")

            Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)
                scConn.Open()

                Using scmdGet As New SqlCommand(strSQLCmd, scConn)
                    'Add the dynamic parameters
                    scmdGet.Parameters.AddRange(aspParams)

                    Using sdaGet As New SqlDataAdapter(scmdGet)
                        'Create the DataSet
                        dsxErrorLogging = New clsDsxErrorLogging
                        'Fill the DataSet
                        sdaGet.Fill(dsxErrorLogging, "xErrorLogging")
                    End Using
                End Using

                scConn.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetRecord: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the DataSet
        Return dsxErrorLogging

    End Function

    ''' <summary>
    ''' Retrieves record(s) from database into DataSet.  Since this uses the "LIKE" and "=" operators,
    ''' wildcard character options (_ and %) are available.
    ''' </summary>
    ''' <returns>[clsDsxErrorLogging].</returns>
    ''' <remarks>Only parameters with values are used in the filter. Multiple parameters are separated with an 'AND'.</remarks>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsxErrorLogging

        Dim dsxErrorLogging As clsDsxErrorLogging

        Try

            ' ** Dynamic SQL Parameters Method
            'Create a new dynamic parameters array
            Dim alsDynamicParams As New List(Of String)
            'Retain a reference to the SQL Parameter
            Dim spCurrent As SqlParameter

            ' ** SQL Command Creation, Basic Part
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging]"

            ' Same filter rules as GetDataSetLike: String values get LIKE, others get "=", and no
            ' parameters means no filter.
            For Each spCurrent In aspParams

                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If

                If TypeOf spCurrent.Value Is String Then
                    'Use the like operator (for wildcard searching) for Strings
                    alsDynamicParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    'Use the equals operator
                    alsDynamicParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If

            Next

            ' ** SQL Command Creation, Dynamic Part
            'If there are parameters, add them to the SQL, otherwise don't filter
            If alsDynamicParams.Count > 0 Then strSQLCmd &= " WHERE " & Join(alsDynamicParams.ToArray, " AND ")

            Using scConn As New SqlConnection(ApplicationVariables.gConnectionString)
                scConn.Open()

                Using scmdGet As New SqlCommand(strSQLCmd, scConn)
                    'Add the dynamic parameters
                    scmdGet.Parameters.AddRange(aspParams)

                    Using sdaGet As New SqlDataAdapter(scmdGet)
                        'Create the DataSet
                        dsxErrorLogging = New clsDsxErrorLogging
                        'Fill the DataSet
                        sdaGet.Fill(dsxErrorLogging, "xErrorLogging")
                    End Using
                End Using

                scConn.Close()
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetRecord: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the DataSet
        Return dsxErrorLogging

    End Function

#End Region

#Region " Get DataRow "

    ''' <summary>
    ''' Retrieves first record, if any, from database into typed DataRow based on supplied connection.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection (already set up and "open")</param>
    ''' <returns>[clsDbxErrorLogging.clsDrxErrorLogging].</returns>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDbxErrorLogging.clsDrxErrorLogging

        ' This stays Nothing when the query returns no rows, so callers must check for Nothing
        ' before using the row.
        Dim drxErrorLogging As clsDbxErrorLogging.clsDrxErrorLogging = Nothing

        Try

            ' ** SQL Command Creation
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging]"

            ' There is no filter and no ORDER BY. SQL Server does not guarantee row order without
            ' ORDER BY, so which row ends up as row 0 is not fixed.
            Using scmdGet As New SqlCommand(strSQLCmd, scConnection), sdaGet As New SqlDataAdapter(scmdGet)
                'Create the Typed DataTable
                Using dtxErrorLogging As New clsDbxErrorLogging.clsDtxErrorLogging
                    'Fill the Typed DataTable
                    sdaGet.Fill(dtxErrorLogging)

                    'Populate a typed DataRow
                    If dtxErrorLogging.Rows.Count > 0 Then drxErrorLogging = DirectCast(dtxErrorLogging.Rows(0), clsDbxErrorLogging.clsDrxErrorLogging)
                End Using
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataRow: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the typed DataRow
        Return drxErrorLogging

    End Function

    ''' <summary>
    ''' Retrieves first record, if any, from database into typed DataRow based on supplied connection.
    ''' Since this uses the "=" operator wildcard characters (_ and %) will NOT work as intended.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection (already set up and "open")</param>
    ''' <returns>[clsDbxErrorLogging.clsDrxErrorLogging].</returns>
    ''' <remarks>Only parameters with values are used in the filter. Multiple parameters are separated with an 'AND'.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxErrorLogging.clsDrxErrorLogging

        Dim drxErrorLogging As clsDbxErrorLogging.clsDrxErrorLogging = Nothing

        Try

            ' ** Dynamic SQL Parameters Method
            'Create a new dynamic parameters array
            Dim alsDynamicParams As New List(Of String)
            'Retain a reference to the SQL Parameter
            Dim spCurrent As SqlParameter

            ' ** SQL Command Creation, Basic Part
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging]"

            ' Every parameter uses "=" here, so '%' and '_' in a string value are matched
            ' literally rather than as wildcards.
            For Each spCurrent In aspParams

                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If

                'Use the equals operator
                alsDynamicParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)

            Next

            ' ** SQL Command Creation, Dynamic Part
            'If there are parameters, add them to the SQL, otherwise don't filter
            If alsDynamicParams.Count > 0 Then strSQLCmd &= " WHERE " & Join(alsDynamicParams.ToArray, " AND ")

            ' The connection belongs to the caller and is neither opened nor closed here. If it is
            ' closed, Fill opens it for the fill and closes it again.
            Using scmdGet As New SqlCommand(strSQLCmd, scConnection)
                'Add the dynamic parameters
                scmdGet.Parameters.AddRange(aspParams)

                ' Only row 0 is kept when several rows match. Without an ORDER BY, which matching
                ' row that is isn't fixed.
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    'Create the Typed DataTable
                    Using dtxErrorLogging As New clsDbxErrorLogging.clsDtxErrorLogging
                        'Fill the Typed DataTable
                        sdaGet.Fill(dtxErrorLogging)

                        'Populate a typed DataRow
                        If dtxErrorLogging.Rows.Count > 0 Then drxErrorLogging = DirectCast(dtxErrorLogging.Rows(0), clsDbxErrorLogging.clsDrxErrorLogging)
                    End Using
                End Using
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataRow: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the typed DataRow
        Return drxErrorLogging

    End Function

    ''' <summary>
    ''' Retrieves first record, if any, from database into typed DataRow based on supplied connection.
    ''' Since this uses the "LIKE" and "=" operators, wildcard character options (_ and %) are available.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection (already set up and "open")</param>
    ''' <returns>[clsDbxErrorLogging.clsDrxErrorLogging].</returns>
    ''' <remarks>Only parameters with values are used in the filter. Multiple parameters are separated with an 'AND'.</remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) As clsDbxErrorLogging.clsDrxErrorLogging

        Dim drxErrorLogging As clsDbxErrorLogging.clsDrxErrorLogging = Nothing

        Try

            ' ** Dynamic SQL Parameters Method
            'Create a new dynamic parameters array
            Dim alsDynamicParams As New List(Of String)
            'Retain a reference to the SQL Parameter
            Dim spCurrent As SqlParameter

            ' ** SQL Command Creation, Basic Part
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging]"

            ' Same filter rules as GetDataSetLike, but only the first returned row is kept.
            For Each spCurrent In aspParams

                If Not spCurrent.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spCurrent.ParameterName)
                End If

                If TypeOf spCurrent.Value Is String Then
                    'Use the like operator (for wildcard searching) for Strings
                    alsDynamicParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] LIKE " & spCurrent.ParameterName)
                Else
                    'Use the equals operator
                    alsDynamicParams.Add("[" & spCurrent.ParameterName.Trim("@"c) & "] = " & spCurrent.ParameterName)
                End If

            Next

            ' ** SQL Command Creation, Dynamic Part
            'If there are parameters, add them to the SQL, otherwise don't filter
            If alsDynamicParams.Count > 0 Then strSQLCmd &= " WHERE " & Join(alsDynamicParams.ToArray, " AND ")

            ' The connection belongs to the caller and is neither opened nor closed here. If it is
            ' closed, Fill opens it for the fill and closes it again.
            Using scmdGet As New SqlCommand(strSQLCmd, scConnection)
                'Add the dynamic parameters
                scmdGet.Parameters.AddRange(aspParams)

                ' Only row 0 is kept when several rows match. Without an ORDER BY, which matching
                ' row that is isn't fixed.
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    'Create the Typed DataTable
                    Using dtxErrorLogging As New clsDbxErrorLogging.clsDtxErrorLogging
                        'Fill the Typed DataTable
                        sdaGet.Fill(dtxErrorLogging)

                        'Populate a typed DataRow
                        If dtxErrorLogging.Rows.Count > 0 Then drxErrorLogging = DirectCast(dtxErrorLogging.Rows(0), clsDbxErrorLogging.clsDrxErrorLogging)
                    End Using
                End Using
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataRow: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the typed DataRow
        Return drxErrorLogging

    End Function

    ''' <summary>
    ''' Retrieves record, based on primary key(s) from database into typed DataRow 
    ''' based on supplied connection.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection (already set up and "open")</param>
    ''' <returns>[clsDbxErrorLogging.clsDrxErrorLogging].</returns>
    ''' <remarks>Primary keys are used in the filter. Multiple primary keys are separated with an 'AND'.</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal lngLogId As Long) As clsDbxErrorLogging.clsDrxErrorLogging

        Dim drxErrorLogging As clsDbxErrorLogging.clsDrxErrorLogging = Nothing

        Try

            ' ** SQL Command Creation
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging] WHERE " & _
                                      "[LogId] = @LogId"

            ' The connection belongs to the caller and is neither opened nor closed here. If it is
            ' closed, Fill opens it for the fill and closes it again.
            Using scmdGet As New SqlCommand(strSQLCmd, scConnection)
                'Add the parameter(s)
                scmdGet.Parameters.AddWithValue("@LogId", lngLogId)

                ' DirectCast relies on the typed table creating clsDrxErrorLogging rows. Only row
                ' 0 is kept, even when several rows match.
                Using sdaGet As New SqlDataAdapter(scmdGet)
                    'Create the Typed DataTable
                    Using dtxErrorLogging As New clsDbxErrorLogging.clsDtxErrorLogging
                        'Fill the Typed DataTable
                        sdaGet.Fill(dtxErrorLogging)

                        'Populate a typed DataRow
                        If dtxErrorLogging.Rows.Count > 0 Then drxErrorLogging = DirectCast(dtxErrorLogging.Rows(0), clsDbxErrorLogging.clsDrxErrorLogging)
                    End Using
                End Using
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataRow: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the typed DataRow
        Return drxErrorLogging

    End Function

#End Region

#Region " Get DataTable "

    ''' <summary>
    ''' Retrieves record(s), if any, from database into typed DataTable based on supplied connection.
    ''' </summary>
    ''' <param name="scConnection">SQL Connection (already set up and "open")</param>
    ''' <returns>[clsDbxErrorLogging.clsDtxErrorLogging].</returns>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbxErrorLogging.clsDtxErrorLogging

        ' The whole table is returned unfiltered. The returned DataTable is not disposed here, so
        ' it belongs to the caller.
        Dim dtxErrorLogging As clsDbxErrorLogging.clsDtxErrorLogging

        Try

            ' ** SQL Command Creation
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging]"

            ' Both objects are disposed when the block ends, but the supplied connection is left
            ' in whatever state the caller gave it.
            Using scmdGet As New SqlCommand(strSQLCmd, scConnection), sdaGet As New SqlDataAdapter(scmdGet)
                'Create the Typed DataTable
                dtxErrorLogging = New clsDbxErrorLogging.clsDtxErrorLogging
                'Fill the Typed DataTable
                sdaGet.Fill(dtxErrorLogging)
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the Typed DataTable
        Return dtxErrorLogging

    End Function

    ''' <summary>
    ''' Retrieves record(s), if any, from database into typed DataTable based on supplied connection.
    ''' Resulting DataTable is sorted based on the <paramref name="strOrderBy"/> being passed 
    ''' into the function.
    ''' </summary>
    ''' <param name="strOrderBy">Columns to sort by (comma delimited).</param>
    ''' <param name="scConnection">SQL Connection (already set up and "open")</param>
    ''' <returns>[clsDbxErrorLogging.clsDtxErrorLogging].</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDbxErrorLogging.clsDtxErrorLogging

        ' This is assigned only inside the Try, and every failure throws, so a returned table is
        ' always a filled one, possibly with no rows.
        Dim dtxErrorLogging As clsDbxErrorLogging.clsDtxErrorLogging

        Try

            ' The check runs before strSQLCmd is built because strOrderBy is copied into the
            ' command text verbatim.
            If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, strOrderByPattern, RegexOptions.IgnoreCase) Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If

            ' ** SQL Command Creation
            Dim strSQLCmd As String = "SELECT [LogId], [LogDescription], [LogDate], [UserID] FROM [xErrorLogging] ORDER BY " & strOrderBy

            ' Both objects are disposed when the block ends, but the supplied connection is left
            ' in whatever state the caller gave it.
            Using scmdGet As New SqlCommand(strSQLCmd, scConnection), sdaGet As New SqlDataAdapter(scmdGet)
                'Create the Typed DataTable
                dtxErrorLogging = New clsDbxErrorLogging.clsDtxErrorLogging
                'Fill the Typed DataTable
                sdaGet.Fill(dtxErrorLogging)
            End Using

        Catch Ex As Threading.ThreadAbortException

            'Do not log exception (is generated on every view change)
            Throw

        Catch Ex As Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error retrieving data from table ""xErrorLogging"": " & Ex.Message, Ex)
        End Try

        'Return the Typed DataTable
        Return dtxErrorLogging

    End Function

#End Region

#End Region

#End Region

End Class
