' Reads rows of the iJob table into the typed clsDsiJob dataset, the clsDtiJob table or a single
' clsDriJob row. Every query selects the same twenty-one columns; they differ only in their WHERE
' and ORDER BY clauses and in who owns the connection. The dataset methods open and dispose their
' own connection from ApplicationVariables.gConnectionString. The row and table methods run on the
' SqlConnection the caller passes in. The ParamArray overloads turn each SqlParameter name into an
' equality or LIKE test joined with AND, the Sort methods pass their sort text through
' CheckedOrderBy first, and any failure other than a thread abort reaches the caller as an
' ApplicationException wrapping the original.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJob


#Region " DataSet Methods "

    '''************************************************************************************************
    ''' <summary>
    ''' Returns a strongly typed dataset that contains a single row from the iJob table
    ''' </summary>
    '''
    ''' <param name="lngJobID">A value for the JobID field</param>
    '''
    ''' <returns>A strongly typed dataset containing a single record from the iJob table.</returns>
    '''************************************************************************************************
    Friend Shared Function GetDataSet(ByVal lngJobID As Long) As clsDsiJob

        Dim sqlQuery As String
        Dim sqlConn As SqlConnection
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter

        ' Building the query text sits inside this Try as well, so any failure reaches the
        ' wrapping Catch below. The ThreadAbortException handler comes first so a thread abort is
        ' rethrown as it is instead of being turned into an ApplicationException.
        Try
            ' The JobID filter uses the @JobID placeholder rather than putting the number into the
            ' text, so the statement text is the same for every JobID.
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob] WHERE [JobID] = @JobID"

            ' This method owns its connection: it is created here and disposed in the outer
            ' Finally whether or not the fill succeeds, so nothing connection-related leaks to the
            ' caller.
            sqlConn = New SqlConnection(ApplicationVariables.gConnectionString)

            Try
                ' If Open fails, no command exists yet; the outer Finally still disposes the
                ' connection and the error surfaces wrapped by the Catch below.
                sqlConn.Open()

                sqlCmd = New SqlCommand(sqlQuery, sqlConn)

                Try
                    ' AddWithValue infers the SQL type from the Long argument, so @JobID is sent
                    ' as bigint; for lngJobID = 42 only rows whose JobID equals 42 come back.
                    sqlCmd.Parameters.AddWithValue("@JobID", lngJobID)

                    sqlAdapter = New SqlDataAdapter(sqlCmd)

                    Try
                        ' Assigning to the function name sets the value returned once every
                        ' Finally block has run; if Fill throws, the caller gets the wrapped
                        ' exception instead of this dataset.
                        GetDataSet = New clsDsiJob
                        ' Fill loads the result into the dataset's table named "iJob". When no row
                        ' matches, that table is simply left empty, so callers must check its row
                        ' count rather than test for Nothing.
                        sqlAdapter.Fill(GetDataSet, "iJob")

                    Finally
                        ' Objects are released in reverse order of creation: adapter, then
                        ' command, then connection.
                        If Not (sqlAdapter Is Nothing) Then
                            sqlAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not (sqlCmd Is Nothing) Then
                        sqlCmd.Dispose()
                    End If
                End Try

                ' Close runs only on the success path; on failure the outer Finally's Dispose is
                ' what closes the connection.
                sqlConn.Close()

            Finally
                If Not (sqlConn Is Nothing) Then
                    sqlConn.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

    End Function
    ''' <summary>
    ''' Runs the same single-JobID query as GetDataSet with a caller-chosen ORDER BY appended.
    ''' CheckedOrderBy validates strOrderBy while the query text is being built, so a rejected sort
    ''' expression throws before any connection is opened.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngJobID As Long) As clsDsiJob

        Dim sqlQuery As String
        Dim sqlConn As SqlConnection
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter

        Try
            ' For strOrderBy "JobNo DESC" the statement ends in WHERE [JobID] = @JobID ORDER BY
            ' JobNo DESC; the text that passed the check is appended exactly as the caller
            ' supplied it.
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob] WHERE [JobID] = @JobID ORDER BY " & CheckedOrderBy(strOrderBy)

            ' The connection lifetime matches GetDataSet: created here, always disposed in the
            ' outer Finally.
            sqlConn = New SqlConnection(ApplicationVariables.gConnectionString)

            Try
                sqlConn.Open()

                sqlCmd = New SqlCommand(sqlQuery, sqlConn)

                Try
                    ' The sort expression goes into the statement text, but the JobID value still
                    ' travels only as a parameter.
                    sqlCmd.Parameters.AddWithValue("@JobID", lngJobID)

                    sqlAdapter = New SqlDataAdapter(sqlCmd)

                    Try
                        GetDataSetSort = New clsDsiJob
                        ' The rows arrive in the requested order and are stored in the "iJob"
                        ' table of the new dataset in that order.
                        sqlAdapter.Fill(GetDataSetSort, "iJob")

                    Finally
                        If Not (sqlAdapter Is Nothing) Then
                            sqlAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not (sqlCmd Is Nothing) Then
                        sqlCmd.Dispose()
                    End If
                End Try

                ' This explicit Close is reached only when the fill and the inner disposals
                ' succeed.
                sqlConn.Close()

            Finally
                If Not (sqlConn Is Nothing) Then
                    sqlConn.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

    End Function


    '''************************************************************************************************
    ''' <summary>
    ''' Returns a strongly typed dataset that contains a single row from the iJob table
    ''' </summary>
    '''
    ''' <param name="lngJobID">A value for the JobID field</param>
    '''
    ''' <returns>A strongly typed dataset containing a single record from the iJob table.</returns>
    '''************************************************************************************************
    Friend Shared Function GetRecord(ByVal lngJobID As Long) As clsDsiJob

        Dim sqlQuery As String
        Dim sqlConn As SqlConnection
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter

        Try
            ' The query and control flow are identical to GetDataSet; only the method name in the
            ' wrapped error message differs.
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob] WHERE [JobID] = @JobID"

            ' The connection string is read on every call, so each call opens a separate
            ' connection.
            sqlConn = New SqlConnection(ApplicationVariables.gConnectionString)

            Try
                sqlConn.Open()

                sqlCmd = New SqlCommand(sqlQuery, sqlConn)

                Try
                    ' The parameter name must match the @JobID placeholder in the text above, or
                    ' SQL Server reports an undeclared variable when Fill runs.
                    sqlCmd.Parameters.AddWithValue("@JobID", lngJobID)

                    sqlAdapter = New SqlDataAdapter(sqlCmd)

                    Try
                        GetRecord = New clsDsiJob
                        ' The caller receives a dataset whose "iJob" table holds the matching
                        ' rows, or no rows when the JobID is absent.
                        sqlAdapter.Fill(GetRecord, "iJob")

                    Finally
                        If Not (sqlAdapter Is Nothing) Then
                            sqlAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not (sqlCmd Is Nothing) Then
                        sqlCmd.Dispose()
                    End If
                End Try

                sqlConn.Close()

            Finally
                If Not (sqlConn Is Nothing) Then
                    sqlConn.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetRecord: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

    End Function

    '''************************************************************************************************
    ''' <summary>
    ''' Returns a strongly typed dataset that contains rows from the iJob table
    ''' </summary>
    '''
    ''' <param name="aspParams">An array of parameters used to identify a unique record or set of 
    ''' records.</param>
    '''
    ''' <remarks>
    ''' Data is retrieved using exact matching. When specifying more than one parameter, 
    ''' the statement is built using the AND operator. If no criteria is supplied, all records are
    ''' returned.
    ''' </remarks>
    '''************************************************************************************************
    Friend Shared Function GetRecord( _
       ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiJob

        Dim liststrCriteria As List(Of String)
        Dim sqlParam As SqlParameter
        Dim sqlQuery As String
        Dim sqlConn As SqlConnection
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter

        Try
            ' Criteria fragments collect here, one per parameter in the order given, and are
            ' joined with AND only after the loop.
            liststrCriteria = New List(Of String)
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob]"

            ' A call with no arguments passes an empty array, so the loop is skipped. A Nothing
            ' element fails on ParameterName with a NullReferenceException, which the outer Catch
            ' wraps.
            For Each sqlParam In aspParams

                ' The '@' check is a precondition because each parameter name serves both as the
                ' column name and as the placeholder. This ApplicationException is itself caught
                ' by the outer Catch and rewrapped, so callers find it as the inner exception of
                ' the "Error retrieving data" one.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                       "Parameter name missing leading '@'. Parameter: " & _
                        sqlParam.ParameterName _
                    )
                End If

                ' Trim removes '@' from both ends of the name, which is then bracketed as the
                ' column: "@JobNo" yields "[JobNo] = @JobNo". A name that is not an iJob column is
                ' rejected by SQL Server only when Fill runs.
                liststrCriteria.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & _
                    sqlParam.ParameterName)


            Next sqlParam

            ' With @JobNo and @JobIsComplete the query gains WHERE [JobNo] = @JobNo AND
            ' [JobIsComplete] = @JobIsComplete.
            If liststrCriteria.Count > 0 Then
                sqlQuery = sqlQuery & " WHERE " & _
                    Join(liststrCriteria.ToArray(), " AND ")
            End If

            sqlConn = New SqlConnection(ApplicationVariables.gConnectionString)

            Try
                sqlConn.Open()

                sqlCmd = New SqlCommand(sqlQuery, sqlConn)

                Try
                    ' The caller's own SqlParameter objects are attached to this command, with
                    ' their values and types. ADO.NET lets a parameter belong to only one
                    ' parameter collection at a time, so the same instances can fail to attach if
                    ' they are reused in another call.
                    sqlCmd.Parameters.AddRange(aspParams)

                    sqlAdapter = New SqlDataAdapter(sqlCmd)

                    Try
                        GetRecord = New clsDsiJob
                        ' The dataset is filled only after the WHERE clause and its parameters are
                        ' complete, so the text and the parameter collection always match.
                        sqlAdapter.Fill(GetRecord, "iJob")

                    Finally
                        If Not (sqlAdapter Is Nothing) Then
                            sqlAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not (sqlCmd Is Nothing) Then
                        sqlCmd.Dispose()
                    End If
                End Try

                sqlConn.Close()

            Finally
                If Not (sqlConn Is Nothing) Then
                    sqlConn.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetRecord: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

    End Function

    '''************************************************************************************************
    ''' <summary>
    ''' Returns a strongly typed dataset that contains rows from the iJob table
    ''' </summary>
    '''
    ''' <param name="aspParams">An array of parameters used to identify a unique record or set of 
    ''' records.</param>
    '''
    ''' <remarks>
    ''' Data is retrieved using like matching. When specifying more than one parameter, 
    ''' the statement is built using the AND operator. If no criteria is supplied, all records are
    ''' returned.
    ''' </remarks>
    '''************************************************************************************************
    Friend Shared Function GetRecordLike( _
       ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDsiJob

        Dim liststrCriteria As List(Of String)
        Dim sqlParam As SqlParameter
        Dim sqlQuery As String
        Dim sqlConn As SqlConnection
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter

        Try
            ' Builds its criteria the same way as the exact-match GetRecord; only the operator
            ' chosen for string values differs.
            liststrCriteria = New List(Of String)
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob]"

            ' An empty or missing argument list and a parameter name without '@' are handled
            ' exactly as in GetRecord.
            For Each sqlParam In aspParams

                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                       "Parameter name missing leading '@'. Parameter: " & _
                        sqlParam.ParameterName _
                    )
                End If

                ' String values are compared with LIKE, so wildcards in the value decide the
                ' match: @JobNo = "J1%" gives [JobNo] LIKE @JobNo and matches every JobNo starting
                ' with J1. Without a wildcard the value has to match the whole column text.
                If TypeOf sqlParam.Value Is String Then
                    liststrCriteria.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        sqlParam.ParameterName)
                Else
                    ' Every non-string value, including numbers, dates, Booleans and DBNull, is
                    ' still compared with =, even in this LIKE variant.
                    liststrCriteria.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & _
                        sqlParam.ParameterName)
                End If

            Next sqlParam

            ' Mixing types gives, for example, WHERE [JobNo] LIKE @JobNo AND [JobIsComplete] =
            ' @JobIsComplete.
            If liststrCriteria.Count > 0 Then
                sqlQuery = sqlQuery & " WHERE " & _
                    Join(liststrCriteria.ToArray(), " AND ")
            End If

            sqlConn = New SqlConnection(ApplicationVariables.gConnectionString)

            Try
                sqlConn.Open()

                sqlCmd = New SqlCommand(sqlQuery, sqlConn)

                Try
                    ' The parameters are added after the text is final; the placeholders in the
                    ' text are exactly the caller's parameter names.
                    sqlCmd.Parameters.AddRange(aspParams)

                    sqlAdapter = New SqlDataAdapter(sqlCmd)

                    Try
                        GetRecordLike = New clsDsiJob
                        ' An error raised here is reported with the same "clsDbiJob.GetRecord"
                        ' prefix as the exact-match method.
                        sqlAdapter.Fill(GetRecordLike, "iJob")

                    Finally
                        If Not (sqlAdapter Is Nothing) Then
                            sqlAdapter.Dispose()
                        End If
                    End Try
                Finally
                    If Not (sqlCmd Is Nothing) Then
                        sqlCmd.Dispose()
                    End If
                End Try

                sqlConn.Close()

            Finally
                If Not (sqlConn Is Nothing) Then
                    sqlConn.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetRecord: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

    End Function

#End Region

#Region " DataRow Methods "

    '''************************************************************************************************
    ''' <summary>
    ''' Returns a strongly typed data row from the iJob table
    ''' </summary>
    '''
    ''' <param name="scConnection">An open sql connection.</param>
    '''************************************************************************************************
    Friend Shared Function GetDataRow( _
       ByVal scConnection As SqlConnection _
    ) As clsDbiJob.clsDriJob

        ' driJob stays Nothing unless the fill returns at least one row; that is how callers learn
        ' that nothing was found.
        Dim driJob As clsDbiJob.clsDriJob = Nothing

        Dim sqlQuery As String
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter
        Dim dtiJob As clsDbiJob.clsDtiJob

        Try
            ' There is no WHERE clause: the whole of iJob is read to return its first row, and
            ' without ORDER BY SQL Server guarantees no particular row comes first.
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob]"

            ' The caller's connection is used as given and is never closed or disposed here.
            ' DbDataAdapter.Fill opens a closed connection itself and closes it again, and leaves
            ' an already open connection open.
            sqlCmd = New SqlCommand(sqlQuery, scConnection)

            Try
                sqlAdapter = New SqlDataAdapter(sqlCmd)

                Try
                    ' A fresh typed table is created on each call, so rows from earlier calls
                    ' never mix into the result.
                    dtiJob = New clsDbiJob.clsDtiJob

                    Try
                        ' Fill without a table name loads the result rows directly into this typed
                        ' table.
                        sqlAdapter.Fill(dtiJob)

                        ' Only the first row is kept and any further rows are ignored; an empty
                        ' result leaves driJob as Nothing.
                        If dtiJob.Rows.Count > 0 Then
                            driJob = dtiJob.Rows(0)
                        End If

                    Finally
                        If Not (dtiJob Is Nothing) Then
                            dtiJob.Dispose()
                        End If
                    End Try

                Finally
                    If Not (sqlAdapter Is Nothing) Then
                        sqlAdapter.Dispose()
                    End If
                End Try

            Finally
                If Not (sqlCmd Is Nothing) Then
                    sqlCmd.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

        ' The return happens after all the Finally blocks have run, so the command and adapter are
        ' already disposed by then.
        Return driJob

    End Function


    '''************************************************************************************************
    ''' <summary>
    ''' Returns a strongly typed data row from the iJob table
    ''' </summary>
    '''
    ''' <param name="scConnection">An open sql connection.</param>
    ''' <param name="aspParams">An array of parameters used to identify a unique record or set of 
    ''' records.</param>
    '''
    ''' <remarks>
    ''' Data is retrieved using exact matching. When specifying more than one parameter, 
    ''' the statement is built using the AND operator. If no criteria is supplied, all records are
    ''' returned.
    ''' </remarks>
    '''************************************************************************************************
    Friend Shared Function GetDataRow( _
       ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbiJob.clsDriJob

        Dim driJob As clsDbiJob.clsDriJob = Nothing

        Dim liststrCriteria As List(Of String)
        Dim sqlParam As SqlParameter
        Dim sqlQuery As String
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter
        Dim dtiJob As clsDbiJob.clsDtiJob

        Try
            ' The exact-match criteria logic is the same as in the ParamArray GetRecord, but here
            ' it runs on the caller's connection and yields one row.
            liststrCriteria = New List(Of String)
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob]"

            ' An empty argument list leaves no criteria, so this overload then returns the first
            ' row of the whole table.
            For Each sqlParam In aspParams

                ' A missing '@' stops the call before any command exists; the outer Catch rewraps
                ' the exception as a retrieval error.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                       "Parameter name missing leading '@'. Parameter: " & _
                        sqlParam.ParameterName _
                    )
                End If

                ' For "@JobID" this adds "[JobID] = @JobID", which makes the call equivalent to
                ' the Long overload further down.
                liststrCriteria.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & _
                    sqlParam.ParameterName)


            Next sqlParam

            ' The criteria are joined only when at least one was built, so the text never ends in
            ' a bare WHERE.
            If liststrCriteria.Count > 0 Then
                sqlQuery = sqlQuery & " WHERE " & _
                    Join(liststrCriteria.ToArray(), " AND ")
            End If

            sqlCmd = New SqlCommand(sqlQuery, scConnection)

            Try
                ' The caller's parameters are attached to this command, so the
                ' one-collection-per-parameter rule applies here as it does in GetRecord.
                sqlCmd.Parameters.AddRange(aspParams)

                sqlAdapter = New SqlDataAdapter(sqlCmd)

                Try
                    dtiJob = New clsDbiJob.clsDtiJob

                    Try
                        sqlAdapter.Fill(dtiJob)

                        ' When several rows match, the first one returned by the server wins;
                        ' callers wanting one specific row need criteria that pick it out
                        ' uniquely.
                        If dtiJob.Rows.Count > 0 Then
                            driJob = dtiJob.Rows(0)
                        End If

                    Finally
                        If Not (dtiJob Is Nothing) Then
                            dtiJob.Dispose()
                        End If
                    End Try

                Finally
                    If Not (sqlAdapter Is Nothing) Then
                        sqlAdapter.Dispose()
                    End If
                End Try

            Finally
                If Not (sqlCmd Is Nothing) Then
                    sqlCmd.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

        ' Nothing here means no row matched the criteria; errors are reported by throwing instead.
        Return driJob

    End Function

    '''************************************************************************************************
    ''' <summary>
    ''' Returns a strongly typed data row from the iJob table
    ''' </summary>
    '''
    ''' <param name="scConnection">An open sql connection.</param>
    ''' <param name="aspParams">An array of parameters used to identify a unique record or set of 
    ''' records.</param>
    '''
    ''' <remarks>
    ''' Data is retrieved using like matching. When specifying more than one parameter, 
    ''' the statement is built using the AND operator. If no criteria is supplied, all records are
    ''' returned.
    ''' </remarks>
    '''************************************************************************************************
    Friend Shared Function GetDataRowLike( _
       ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbiJob.clsDriJob

        Dim driJob As clsDbiJob.clsDriJob = Nothing

        Dim liststrCriteria As List(Of String)
        Dim sqlParam As SqlParameter
        Dim sqlQuery As String
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter
        Dim dtiJob As clsDbiJob.clsDtiJob

        Try
            ' Apart from the operator chosen per value type, this method follows GetDataRow with
            ' parameters step by step.
            liststrCriteria = New List(Of String)
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob]"

            ' Each parameter is validated and turned into a criterion before any command is
            ' created.
            For Each sqlParam In aspParams

                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                       "Parameter name missing leading '@'. Parameter: " & _
                        sqlParam.ParameterName _
                    )
                End If

                ' A string value such as "%Pump%" matches any text containing Pump, and only the
                ' first such row is returned.
                If TypeOf sqlParam.Value Is String Then
                    liststrCriteria.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] LIKE " & _
                        sqlParam.ParameterName)
                Else
                    ' Non-string values keep exact matching, so a JobID parameter still selects by
                    ' equality.
                    liststrCriteria.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & _
                        sqlParam.ParameterName)
                End If

            Next sqlParam

            ' Several criteria narrow the match, since all of them are joined with AND.
            If liststrCriteria.Count > 0 Then
                sqlQuery = sqlQuery & " WHERE " & _
                    Join(liststrCriteria.ToArray(), " AND ")
            End If

            sqlCmd = New SqlCommand(sqlQuery, scConnection)

            Try
                ' Parameter values reach the server as parameters, not as SQL text, even when LIKE
                ' is used.
                sqlCmd.Parameters.AddRange(aspParams)

                sqlAdapter = New SqlDataAdapter(sqlCmd)

                Try
                    dtiJob = New clsDbiJob.clsDtiJob

                    Try
                        sqlAdapter.Fill(dtiJob)

                        If dtiJob.Rows.Count > 0 Then
                            ' Only the first matching row is returned; the order is whatever SQL
                            ' Server produces, since no ORDER BY is added.
                            driJob = dtiJob.Rows(0)
                        End If

                    Finally
                        If Not (dtiJob Is Nothing) Then
                            dtiJob.Dispose()
                        End If
                    End Try

                Finally
                    If Not (sqlAdapter Is Nothing) Then
                        sqlAdapter.Dispose()
                    End If
                End Try

            Finally
                If Not (sqlCmd Is Nothing) Then
                    sqlCmd.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

        ' Errors from this method carry the "clsDbiJob.GetDataRow" prefix, the same one the other
        ' row methods use.
        Return driJob

    End Function

    '''************************************************************************************************
    ''' <summary>
    ''' Returns a strongly typed data row from the iJob table
    ''' </summary>
    '''
    ''' <param name="scConnection">An open sql connection.</param>
    ''' <param name="lngJobID">A value for the JobID field</param>
    '''************************************************************************************************
    Friend Shared Function GetDataRow( _
       ByVal scConnection As SqlConnection, _
       ByVal lngJobID As Long _
    ) As clsDbiJob.clsDriJob

        Dim driJob As clsDbiJob.clsDriJob = Nothing

        Dim sqlQuery As String
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter
        Dim dtiJob As clsDbiJob.clsDtiJob

        Try
            ' The same single-JobID filter as GetDataSet, but run on the caller's connection and
            ' reduced to one row.
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob] WHERE [JobID] = @JobID"

            ' No connection is created here, so the caller controls its lifetime and any
            ' transaction around it.
            sqlCmd = New SqlCommand(sqlQuery, scConnection)

            Try
                ' As in GetDataSet, the Long is sent as a bigint parameter, so the statement text
                ' is the same for every JobID.
                sqlCmd.Parameters.AddWithValue("@JobID", lngJobID)

                sqlAdapter = New SqlDataAdapter(sqlCmd)

                Try
                    dtiJob = New clsDbiJob.clsDtiJob

                    Try
                        sqlAdapter.Fill(dtiJob)

                        If dtiJob.Rows.Count > 0 Then
                            ' For a JobID that does not exist, the table stays empty and the
                            ' method returns Nothing.
                            driJob = dtiJob.Rows(0)
                        End If

                    Finally
                        If Not (dtiJob Is Nothing) Then
                            dtiJob.Dispose()
                        End If
                    End Try

                Finally
                    If Not (sqlAdapter Is Nothing) Then
                        sqlAdapter.Dispose()
                    End If
                End Try

            Finally
                If Not (sqlCmd Is Nothing) Then
                    sqlCmd.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

        ' The returned row exposes the selected iJob columns through the typed clsDriJob class.
        Return driJob

    End Function


#End Region

#Region " DataTable Methods "

    '''************************************************************************************************
    ''' <summary>
    ''' Returns a strongly typed data table from the iJob table
    ''' </summary>
    '''
    ''' <param name="scConnection">An open sql connection.</param>
    '''************************************************************************************************
    Friend Shared Function GetDataTable( _
       ByVal scConnection As SqlConnection _
    ) As clsDbiJob.clsDtiJob

        Dim sqlQuery As String
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter

        Try
            ' There is no filter and no ORDER BY, so every iJob row is returned in whatever order
            ' SQL Server produces.
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob]"

            ' The command runs on the caller's connection; Fill opens it only if it is closed and
            ' then restores that state.
            sqlCmd = New SqlCommand(sqlQuery, scConnection)

            Try
                sqlAdapter = New SqlDataAdapter(sqlCmd)

                Try
                    ' The new table is the return value; an empty iJob table gives an empty table,
                    ' not Nothing.
                    GetDataTable = New clsDbiJob.clsDtiJob

                    ' Every row is loaded into memory in one call, so the cost grows with the size
                    ' of iJob.
                    sqlAdapter.Fill(GetDataTable)

                Finally
                    If Not (sqlAdapter Is Nothing) Then
                        sqlAdapter.Dispose()
                    End If
                End Try

            Finally
                If Not (sqlCmd Is Nothing) Then
                    sqlCmd.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

    End Function
    ''' <summary>
    ''' Returns every iJob row ordered by strOrderBy, which CheckedOrderBy validates while the
    ''' statement is built. A rejected sort expression is rethrown wrapped with the
    ''' "clsDbiJob.GetDataTable" prefix before the command runs.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDbiJob.clsDtiJob

        Dim sqlQuery As String
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter

        Try
            ' For strOrderBy "JobStartDate DESC, JobNo" the statement ends in FROM [iJob] ORDER BY
            ' JobStartDate DESC, JobNo.
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob] ORDER BY " & CheckedOrderBy(strOrderBy)

            ' As in GetDataTable, the caller's connection is neither disposed nor left in a
            ' changed open state.
            sqlCmd = New SqlCommand(sqlQuery, scConnection)

            Try
                sqlAdapter = New SqlDataAdapter(sqlCmd)

                Try
                    ' The rows are loaded in the server's sorted order, which becomes their order
                    ' in the table's Rows collection.
                    GetDataTableSort = New clsDbiJob.clsDtiJob

                    sqlAdapter.Fill(GetDataTableSort)

                Finally
                    If Not (sqlAdapter Is Nothing) Then
                        sqlAdapter.Dispose()
                    End If
                End Try

            Finally
                If Not (sqlCmd Is Nothing) Then
                    sqlCmd.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

    End Function

    '''************************************************************************************************
    ''' <summary>
    ''' Returns a strongly typed data table from the iJob table
    ''' </summary>
    '''
    ''' <param name="scConnection">An open sql connection.</param>
    ''' <param name="aspParams">An array of parameters used to identify a unique record or set of 
    ''' records.</param>
    '''
    ''' <remarks>
    ''' Data is retrieved using exact matching. When specifying more than one parameter, 
    ''' the statement is built using the AND operator. If no criteria is supplied, all records are
    ''' returned.
    ''' </remarks>
    '''************************************************************************************************
    Friend Shared Function GetDataTable( _
       ByVal scConnection As SqlConnection, _
       ByVal ParamArray aspParams() As SqlParameter _
    ) As clsDbiJob.clsDtiJob

        Dim liststrCriteria As List(Of String)
        Dim sqlParam As SqlParameter
        Dim sqlQuery As String
        Dim sqlCmd As SqlCommand
        Dim sqlAdapter As SqlDataAdapter

        Try
            ' These exact-match criteria mirror the ParamArray GetRecord, but this method fills a
            ' typed table on the caller's connection.
            liststrCriteria = New List(Of String)
            sqlQuery = _
                "SELECT " & _
                "[JobID], " & _
                "[JobDescription], " & _
                "[JobNo], " & _
                "[JobStartDate], " & _
                "[JobFinishDate], " & _
                "[JobIsInactive], " & _
                "[JobPercentageComplete], " & _
                "[JobIsComplete], " & _
                "[iEmployeeContactContactID], " & _
                "[JobContact], " & _
                "[JobSite], " & _
                "[JobLocation], " & _
                "[JobCustomerName], " & _
                "[JobIsSentToMYOB], " & _
                "[JobSentToMYOBDate], " & _
                "[JobAdditionalNote], " & _
                "[JobIsProgress], " & _
                "[JobIsPending], " & _
                "[JobIsSignOff], " & _
                "[JobOrderNumber], " & _
                "[JobQuotedPrice] " & _
                "FROM [iJob]"

            ' Parameters are processed in argument order, which sets the order of the AND terms
            ' but not the result.
            For Each sqlParam In aspParams

                ' As elsewhere, an unprefixed name is rejected before any command is created.
                If Not sqlParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException( _
                       "Parameter name missing leading '@'. Parameter: " & _
                        sqlParam.ParameterName _
                    )
                End If

                ' "@JobIsComplete" with the value True becomes "[JobIsComplete] = @JobIsComplete",
                ' so the table holds only the rows where that column is true.
                liststrCriteria.Add("[" & sqlParam.ParameterName.Trim("@"c) & "] = " & _
                    sqlParam.ParameterName)


            Next sqlParam

            ' With no parameters, no WHERE is added and this overload behaves like GetDataTable
            ' without criteria.
            If liststrCriteria.Count > 0 Then
                sqlQuery = sqlQuery & " WHERE " & _
                    Join(liststrCriteria.ToArray(), " AND ")
            End If

            sqlCmd = New SqlCommand(sqlQuery, scConnection)

            Try
                ' The parameter objects passed in become part of this command's collection.
                sqlCmd.Parameters.AddRange(aspParams)

                sqlAdapter = New SqlDataAdapter(sqlCmd)

                Try
                    ' Every matching row is returned, unlike the GetDataRow overloads, which keep
                    ' only the first one.
                    GetDataTable = New clsDbiJob.clsDtiJob

                    sqlAdapter.Fill(GetDataTable)

                Finally
                    If Not (sqlAdapter Is Nothing) Then
                        sqlAdapter.Dispose()
                    End If
                End Try

            Finally
                If Not (sqlCmd Is Nothing) Then
                    sqlCmd.Dispose()
                End If
            End Try

        Catch threadException As System.Threading.ThreadAbortException
            ' Resume thread abort exception
            Throw
        Catch ex As Exception
            ' Throw the exception to the calling procedure
            Throw New ApplicationException( _
               "clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & _
                ex.Message, _
                ex _
            )

        End Try

    End Function

#End Region

#Region " Helper Methods "

    '''************************************************************************************************
    ''' <summary>
    ''' Checks that a sort expression only names columns of the iJob table, each optionally
    ''' followed by ASC or DESC.
    ''' </summary>
    '''************************************************************************************************
    Private Shared Function CheckedOrderBy(ByVal strOrderBy As String) As String

        ' The allowed names are the same twenty-one columns the queries select; a column added to
        ' the SELECT lists has to be added here before it can be used for sorting.
        Dim astrColumns() As String = { _
            "JobID", "JobDescription", "JobNo", "JobStartDate", "JobFinishDate", _
            "JobIsInactive", "JobPercentageComplete", "JobIsComplete", _
            "iEmployeeContactContactID", "JobContact", "JobSite", "JobLocation", _
            "JobCustomerName", "JobIsSentToMYOB", "JobSentToMYOBDate", "JobAdditionalNote", _
            "JobIsProgress", "JobIsPending", "JobIsSignOff", "JobOrderNumber", "JobQuotedPrice"}
        Dim strPart As String
        Dim astrWords() As String

        ' A null or empty value is handed back unchanged, with no validation.
        If String.IsNullOrEmpty(strOrderBy) Then
            Return strOrderBy
        End If

        ' Each comma-separated item is checked on its own: "JobNo DESC, [JobStartDate]" splits
        ' into "JobNo DESC" and " [JobStartDate]".
        For Each strPart In strOrderBy.Split(","c)
            ' Splitting on spaces and tabs with empty entries dropped turns " [JobStartDate]" into
            ' one word and "JobNo  DESC" into two, so extra whitespace is accepted.
            astrWords = strPart.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)

            ' An item fails when it is empty (as the part after a trailing comma is), has more
            ' than two words, names a column outside the list once surrounding brackets are
            ' trimmed, or has a second word other than ASC or DESC. Matching ignores case, so
            ' "jobno asc" passes, while text such as "JobNo;x" forms one word that is in no list
            ' and fails.
            If astrWords.Length = 0 OrElse astrWords.Length > 2 OrElse _
                Not astrColumns.Contains(astrWords(0).Trim("["c, "]"c), StringComparer.OrdinalIgnoreCase) OrElse _
                (astrWords.Length = 2 AndAlso _
                 Not (String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                      String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase))) Then
                ' The whole expression is quoted in the message; the calling method's Catch then
                ' wraps this as a retrieval error.
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
        Next strPart

        ' The original string is returned, not a rebuilt one, so brackets, casing and spacing
        ' reach the SQL exactly as the caller wrote them.
        Return strOrderBy

    End Function

#End Region

End Class
