Option Strict On
Option Explicit On
Option Infer Off

Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports CyroFen.Data.DataAccessLayer
Imports CyroFen.Data.DataAccessLayer.SQL_Server

Partial Friend NotInheritable Class clsDbiJob

    ' ------------------------------------------------------------------------------------------------------------------------
    ' ------------------------------------------------------ Update Methods --------------------------------------------------
    ' ------------------------------------------------------------------------------------------------------------------------

    ''' <summary>Updates a record in the "iJob" table.</summary>
    ''' <param name="scConnection">A valid SqlClient.SqlConnection object</param>
    ''' <param name="lngJobID">An Long containing the record primary key</param>
    ''' <param name="aspParams">One or more SqlParameter objects which will be used to update column values</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection _
                             , ByVal lngJobID As Long _
                             , ByVal ParamArray aspParams() As SqlParameter)
        ' Used to build up the list of column/parameters to be updated
        Dim aSetList As New List(Of String)

        ' Each parameter name also serves as the column name, so "@JobSite" writes [JobSite];
        ' every parameter must be named after an iJob column. With no parameters the SET list is
        ' empty and the statement fails on the server, reaching the caller as
        ' ApplicationException.
        Try
            ' Used to build up the list of column/parameters to be updated
            For Each Param As SqlParameter In aspParams
                ' Enusre Parameter name starts with "@"
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                ' Add the column name from the parameter name
                ' i.e.: change "@Item" to "[Item] = @Item" and add it to the array of strings () we're building.
                aSetList.Add("[" & Param.ParameterName.TrimStart("@"c) & "] = " & Param.ParameterName)
            Next
            ' Turn the list of parameters into a string array and join it into a single string bound
            ' together by commas as expected by SQL Server.
            Dim strColumns As String = String.Join(", ", aSetList.ToArray)

            ' Create the Transact-SQL statement to execute.
            Dim strCommandText As String = "UPDATE [iJob] SET " & strColumns & " WHERE [JobID] = @JobID"

            ' Create a SqlClient.SqlCommand object and assign values to its parameters.
            Using objCommand As New SqlClient.SqlCommand(strCommandText, scConnection)
                ' No transaction is attached, so this overload suits a connection with no pending
                ' transaction. The name "@JobID" is taken by the key below and must not appear
                ' among aspParams. An unknown JobID updates no rows and raises no error.
                With objCommand
                    ' Add the "@JobID" parameter and assign it the supplied value (DbType = SqlDbType.BigInt).
                    .Parameters.Add("@JobID", SqlDbType.BigInt).Value = lngJobID

                    ' Add the parameters
                    .Parameters.AddRange(aspParams)

                    ' Execute the query
                    .ExecuteNonQuery()
                End With
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort is not wrapped by the general handler below;
            ' this Catch must stay ahead of Catch ex As Exception because VB uses the first
            ' matching clause.
            Throw

        Catch ex As Exception
            ' All other failures, including the missing '@' check above, reach the caller as
            ' ApplicationException with the original kept as InnerException.
            Throw New ApplicationException("clsDbiJob.Update: Error updating record in table ""iJob"": " & ex.Message, ex)

        End Try
    End Sub

    ''' <summary>Updates a record in the "iJob" table.</summary>
    ''' <param name="scConnection">A valid SqlClient.SqlConnection object</param>
    ''' <param name="stTransaction">A valid SqlClient.SqlTransaction object</param>
    ''' <param name="lngJobID">An Long containing the record primary key</param>
    ''' <param name="strJobDescription">A String containing the word which best describes this job.</param>
    ''' <param name="strJobNo">A String containing the human readable job number (e.g. 72351).</param>
    ''' <param name="dtJobStartDate">A Date containing the job start date; when the job will commence.</param>
    ''' <param name="dtJobFinishDate">A Date containing the finish start date; when the job will be finished.</param>
    ''' <param name="blnJobIsInactive">A Boolean indicating if the job is active (not Yes) or not (Yes).</param>
    ''' <param name="intJobPercentageComplete">An Integer containing the job completion as a number between 1 and 100.</param>
    ''' <param name="blnJobIsComplete">A Boolean indicating if the job is complete (Yes) or not (no).</param>
    ''' <param name="lngiEmployeeContactContactID">A Long containing the contact ID in the employee contact..</param>
    ''' <param name="strJobContact">A String containing the Job Contact.</param>
    ''' <param name="strJobSite">A String containing the Site of the Job.</param>
    ''' <param name="strJobLocation">A String containing the actual Job Location.</param>
    ''' <param name="strJobCustomerName">A String containing the entity funding the job.</param>
    ''' <param name="blnJobIsSentToMYOB">A Boolean indicating if the Job Has been sent to MYOB (Yes) or not (No).</param>
    ''' <param name="dtJobSentToMYOBDate">A Date containing the Date The job was sent to MYOB.</param>
    ''' <param name="strJobAdditionalNote">A String containing any additional information about the Job.</param>
    ''' <param name="blnJobIsProgress">A Boolean indicating the job is in Progress .</param>
    ''' <param name="blnJobIsPending">A Boolean indicating if the job is Pending.</param>
    ''' <param name="blnJobIsSignOff">A Boolean indicating if the job has been has been signed off.</param>
    ''' <param name="strJobOrderNumber">A String containing the Order Number os the Job, Typically used by schools.</param>
    ''' <param name="decJobQuotedPrice">A Decimal containing The Cost of the Job Provided to the customer.</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection _
                             , ByVal stTransaction As SqlTransaction _
                             , ByVal lngJobID As Long _
                             , ByVal strJobDescription As String _
                             , ByVal strJobNo As String _
                             , ByVal dtJobStartDate As System.DateTime _
                             , ByVal dtJobFinishDate As System.DateTime _
                             , ByVal blnJobIsInactive As Boolean _
                             , ByVal intJobPercentageComplete As Integer _
                             , ByVal blnJobIsComplete As Boolean _
                             , ByVal lngiEmployeeContactContactID As Long _
                             , ByVal strJobContact As String _
                             , ByVal strJobSite As String _
                             , ByVal strJobLocation As String _
                             , ByVal strJobCustomerName As String _
                             , ByVal blnJobIsSentToMYOB As Boolean? _
                             , ByVal dtJobSentToMYOBDate As Date? _
                             , ByVal strJobAdditionalNote As String _
                             , ByVal blnJobIsProgress As Boolean? _
                             , ByVal blnJobIsPending As Boolean? _
                             , ByVal blnJobIsSignOff As Boolean? _
                             , ByVal strJobOrderNumber As String _
                             , ByVal decJobQuotedPrice As Decimal?)
        ' Every listed column is overwritten, so callers must pass the current value of any column
        ' they do not mean to change.
        Try
            ' Create the Transact-SQL statement used to update the record
            Dim strCommandText As String = "UPDATE [iJob] SET " & _
                                           "[JobDescription] = @JobDescription, " & _
                                           "[JobNo] = @JobNo, " & _
                                           "[JobStartDate] = @JobStartDate, " & _
                                           "[JobFinishDate] = @JobFinishDate, " & _
                                           "[JobIsInactive] = @JobIsInactive, " & _
                                           "[JobPercentageComplete] = @JobPercentageComplete, " & _
                                           "[JobIsComplete] = @JobIsComplete, " & _
                                           "[iEmployeeContactContactID] = @iEmployeeContactContactID, " & _
                                           "[JobContact] = @JobContact, " & _
                                           "[JobSite] = @JobSite, " & _
                                           "[JobLocation] = @JobLocation, " & _
                                           "[JobCustomerName] = @JobCustomerName, " & _
                                           "[JobIsSentToMYOB] = @JobIsSentToMYOB, " & _
                                           "[JobSentToMYOBDate] = @JobSentToMYOBDate, " & _
                                           "[JobAdditionalNote] = @JobAdditionalNote, " & _
                                           "[JobIsProgress] = @JobIsProgress, " & _
                                           "[JobIsPending] = @JobIsPending, " & _
                                           "[JobIsSignOff] = @JobIsSignOff, " & _
                                           "[JobOrderNumber] = @JobOrderNumber, " & _
                                           "[JobQuotedPrice] = @JobQuotedPrice " & _
                                           "WHERE [JobID] = @JobID"

            ' Create a SqlClient.SqlCommand object and assign values to its parameters.
            Using objCommand As New SqlClient.SqlCommand(strCommandText, scConnection, stTransaction)
                ' The command must carry stTransaction; SqlClient rejects a command on a
                ' connection with a pending transaction unless that transaction is assigned to it.
                With objCommand
                    ' Parameters are matched by name, so the order they are added in does not have
                    ' to follow the SET list.
                    .Parameters.Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                    ' These strings have no Nothing-to-DBNull mapping like the note and order
                    ' number below, so callers pass a string (an empty one for no text).
                    .Parameters.Add("@JobDescription", SqlDbType.NVarChar).Value = strJobDescription
                    .Parameters.Add("@JobNo", SqlDbType.NVarChar).Value = strJobNo
                    ' SqlDbType.DateTime holds only dates from 1753 onward, so an unset Date
                    ' (Date.MinValue) is rejected by SQL Server.
                    .Parameters.Add("@JobStartDate", SqlDbType.DateTime).Value = dtJobStartDate
                    .Parameters.Add("@JobFinishDate", SqlDbType.DateTime).Value = dtJobFinishDate
                    .Parameters.Add("@JobIsInactive", SqlDbType.Bit).Value = blnJobIsInactive
                    ' Stored as given; no range is applied here.
                    .Parameters.Add("@JobPercentageComplete", SqlDbType.Int).Value = intJobPercentageComplete
                    .Parameters.Add("@JobIsComplete", SqlDbType.Bit).Value = blnJobIsComplete
                    .Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID
                    .Parameters.Add("@JobContact", SqlDbType.NVarChar).Value = strJobContact
                    .Parameters.Add("@JobSite", SqlDbType.NVarChar).Value = strJobSite
                    .Parameters.Add("@JobLocation", SqlDbType.NVarChar).Value = strJobLocation
                    .Parameters.Add("@JobCustomerName", SqlDbType.NVarChar).Value = strJobCustomerName

                    ' JobIsSentToMYOB Is a nullable field and may contain a Null (Nothing) value.
                    If Not blnJobIsSentToMYOB.HasValue Then
                        ' DBNull.Value is what sends SQL NULL; a parameter whose Value is Nothing
                        ' counts as not supplied and the command fails.
                        .Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        ' A Boolean? that has a value boxes as a plain Boolean, so the Bit
                        ' parameter gets True or False.
                        .Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = blnJobIsSentToMYOB
                    End If

                    ' JobSentToMYOBDate Is a nullable field and may contain a Null (Nothing) value.
                    If Not dtJobSentToMYOBDate.HasValue Then
                        .Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        .Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = dtJobSentToMYOBDate
                    End If

                    ' JobAdditionalNote is a nullable Field and may only contain a Null value.s
                    If strJobAdditionalNote Is Nothing Then
                        ' Only Nothing becomes NULL; an empty string is stored as an empty string,
                        ' not NULL.
                        .Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = strJobAdditionalNote
                    End If

                    ' JobIsProgress Is a nullable field and may contain a Null (Nothing) value.
                    If Not blnJobIsProgress.HasValue Then
                        .Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        .Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = blnJobIsProgress
                    End If
                    ' JobIsPending Is a nullable field and may contain a Null (Nothing) value.
                    If Not blnJobIsPending.HasValue Then
                        .Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        .Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = blnJobIsPending
                    End If

                    ' JobIsSignoff Is a nullable field and may contain a Null (Nothing) value.
                    If Not blnJobIsSignOff.HasValue Then
                        .Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        .Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = blnJobIsSignOff
                    End If

                    ' JobOrderNumber is a nullable Field and may only contain a Null value.s
                    If strJobOrderNumber Is Nothing Then
                        ' Same rule as the note: Nothing gives NULL, "" is stored as "".
                        .Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        .Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = strJobOrderNumber
                    End If

                    ' JobQuotedPrice Is a nullable field and may contain a Null (Nothing) value.
                    If Not decJobQuotedPrice.HasValue Then
                        ' Precision and scale are not set, so they are taken from the value
                        ' itself.
                        .Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        .Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = decJobQuotedPrice
                    End If

                    ' Execute the query
                    .ExecuteNonQuery()
                End With
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Kept apart so a thread abort is never wrapped; must precede the general Catch.
            Throw

        Catch ex As Exception
            ' Wrapping keeps the original exception as InnerException, so the SQL Server error
            ' number stays reachable.
            Throw New ApplicationException("clsDbiJob.Update: Error updating record in table ""iJob"": " & ex.Message, ex)

        End Try
    End Sub

    ''' <summary>Updates a record in the "iJob" table.</summary>
    ''' <param name="scConnection">A valid SqlClient.SqlConnection object</param>
    ''' <param name="stTransaction">A valid SqlClient.SqlTransaction object</param>
    ''' <param name="lngJobID">An Long containing the record primary key</param>
    ''' <param name="aspParams">One or more SqlParameter objects which will be used to update column values</param>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection _
                             , ByVal stTransaction As SqlTransaction _
                             , ByVal lngJobID As Long _
                             , ByVal ParamArray aspParams() As SqlParameter)
        ' Used to build up the list of column/parameters to be updated
        Dim aSetList As New List(Of String)

        ' Same name-to-column mapping as the overload without a transaction: "@JobNo" gives
        ' "[JobNo] = @JobNo". An empty aspParams leaves the SET list empty and the statement
        ' fails.
        Try
            ' Used to build up the list of column/parameters to be updated
            For Each Param As SqlParameter In aspParams
                ' Enusre Parameter name starts with "@"
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                ' Add the column name from the parameter name
                ' i.e.: change "@Item" to "[Item] = @Item" and add it to the array of strings () we're building.
                aSetList.Add("[" & Param.ParameterName.TrimStart("@"c) & "] = " & Param.ParameterName)
            Next
            ' Turn the list of parameters into a string array and join it into a single string bound
            ' together by commas as expected by SQL Server.
            Dim strColumns As String = String.Join(", ", aSetList.ToArray)

            ' Create the Transact-SQL statement to execute.
            Dim strCommandText As String = "UPDATE [iJob] SET " & strColumns & " WHERE [JobID] = @JobID"

            ' Create a SqlClient.SqlCommand object and assign values to its parameters.
            Using objCommand As New SqlClient.SqlCommand(strCommandText, scConnection, stTransaction)
                ' The command runs inside stTransaction, so the change commits or rolls back with
                ' it. "@JobID" is reserved for the key, and an unknown JobID updates nothing
                ' without error.
                With objCommand
                    ' Add the "@JobID" parameter and assign it the supplied value (DbType = SqlDbType.BigInt).
                    .Parameters.Add("@JobID", SqlDbType.BigInt).Value = lngJobID

                    ' Add the parameters
                    .Parameters.AddRange(aspParams)

                    ' Execute the query
                    .ExecuteNonQuery()
                End With
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unchanged; must stay ahead of the general Catch.
            Throw

        Catch ex As Exception
            ' Failures inside the transaction are wrapped here; committing or rolling back is left
            ' to whoever owns stTransaction.
            Throw New ApplicationException("clsDbiJob.Update: Error updating record in table ""iJob"": " & ex.Message, ex)

        End Try
    End Sub

    ' ------------------------------------------------------------------------------------------------------------------------
    ' ------------------------------------------------------ Select Methods --------------------------------------------------
    ' ------------------------------------------------------------------------------------------------------------------------

    ''' <summary>Selects a single record from the "iJob" table.</summary>
    ''' <returns>A clsDriJob object if successful, else Nothing</returns>
    Friend Shared Function GetDataRow() As clsDriJob
        ' Stays Nothing when the table is empty.
        Dim driDataRow As clsDriJob = Nothing
        Try
            ' Create the Transact-SQL Statement to execute
            Dim strSql As String = "SELECT [JobID], " & _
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

            ' Create and open a new SqlClient.SqlConnection object.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' Using disposes the connection even if Fill throws, so the later Close only
                ' matters on the normal path.
                scConnection.Open()

                ' Create and execute a new SqlClient.SqlCommand command
                Using objCommand As New SqlClient.SqlCommand(strSql, scConnection)

                    Using daMGR As New SqlDataAdapter(objCommand)
                        Using dtiTable As New clsDtiJob
                            ' With no WHERE and no ORDER BY every row is loaded and only the first
                            ' is kept, so which job comes back is not fixed.
                            daMGR.Fill(dtiTable)
                            If dtiTable.Rows.Count > 0 Then
                                ' The cast relies on clsDtiJob producing clsDriJob rows.
                                driDataRow = CType(dtiTable.Rows(0), clsDriJob)
                            End If
                        End Using
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unchanged; must precede the general Catch.
            Throw

        Catch ex As Exception
            Throw New ApplicationException("clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & ex.Message, ex)

        End Try

        ' Nothing means no row was found; errors arrive as exceptions instead.
        Return driDataRow
    End Function

    ''' <summary>Selects a single record from the "iJob" table.</summary>
    ''' <param name="aspParams">One or more SqlParameter objects used to refine the Select statement. All values are ANDed.</param>
    ''' <returns>A clsDriJob object if successful, else Nothing</returns>
    Friend Shared Function GetDataRow(ByVal ParamArray aspParams() As SqlParameter) As clsDriJob
        ' Nothing is returned when no row matches.
        Dim driDataRow As clsDriJob = Nothing
        Dim aWhereList As New List(Of String)
        Dim strSql As String
        ' Each parameter name becomes the column it filters, so it must be named after an iJob
        ' column. Trim removes '@' from both ends of the name, while the Update methods strip only
        ' the leading ones.
        Try
            ' Create the Transact-SQL Statement to execute
            strSql = "SELECT [JobID], " & _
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

            ' Add a WHERE clause if parameters were passed in.
            ' Used to build up the list of column/parameters to be updated
            For Each Param As SqlParameter In aspParams
                ' Enusre Parameter name starts with "@"
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                ' Add the column name from the parameter name
                ' i.e.: change "@Item" to "[Item] = @Item" and add it to the array of strings () we're building.
                aWhereList.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
            Next
            ' With no parameters there is no WHERE, and this behaves like the parameterless
            ' overload. Two parameters, @JobSite and @JobNo, give "WHERE [JobSite] = @JobSite AND
            ' [JobNo] = @JobNo". A DBNull value compared with = matches no rows under default
            ' ANSI_NULLS.
            If aWhereList.Count > 0 Then
                ' Turn the list of parameters into a string array and join it into a single string bound
                ' together by commas as expected by SQL Server.
                strSql &= " WHERE " & Join(aWhereList.ToArray, " AND ")
            End If

            ' Create and open a new SqlClient.SqlConnection object.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Using closes the connection even if the query fails.
                scConnection.Open()

                ' Create and execute a new SqlClient.SqlCommand command
                Using objCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    ' Add any parameters used by the Where clause.
                    objCommand.Parameters.AddRange(aspParams)

                    ' The same SqlParameter objects are added to this command, so each one can
                    ' serve only one call; pass fresh parameters each time.
                    Using daMGR As New SqlDataAdapter(objCommand)
                        Using dtiTable As New clsDtiJob
                            ' All matching rows are loaded but only the first is returned, and
                            ' with no ORDER BY which one is first is not fixed.
                            daMGR.Fill(dtiTable)
                            If dtiTable.Rows.Count > 0 Then
                                driDataRow = CType(dtiTable.Rows(0), clsDriJob)
                            End If
                        End Using
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unchanged; must precede the general Catch.
            Throw

        Catch ex As Exception
            ' A bad column name or a parameter without '@' ends up here as ApplicationException.
            Throw New ApplicationException("clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & ex.Message, ex)

        End Try

        Return driDataRow
    End Function

    ''' <summary>Selects a single record from the "iJob" table.</summary>
    ''' <param name="aspParams">One or more SqlParameter objects used to refine the Select statement. All values are ANDed.</param>
    ''' <returns>A clsDriJob object if successful, else Nothing</returns>
    ''' <remarks>Parameter values used for string searches, all other fields use an exact match.</remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlParameter) As clsDriJob
        ' Nothing is returned when no row matches.
        Dim driDataRow As clsDriJob = Nothing
        Dim aWhereList As New List(Of String)
        Dim strSql As String
        ' Only parameters whose Value is a String use LIKE, so the caller supplies any wildcards:
        ' "@JobSite" = "North%" matches every site starting with "North", while "North" alone acts
        ' as an exact match. DBNull, Nothing and every non-string value use =.
        Try
            ' Create the Transact-SQL Statement to execute
            strSql = "SELECT [JobID], " & _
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

            ' Add a WHERE clause if parameters were passed in.
            ' Used to build up the list of column/parameters to be tested
            For Each Param As SqlParameter In aspParams
                ' Enusre Parameter name starts with "@"
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                ' Determine if we should search for a string value or a strict equality.
                If TypeOf Param.Value Is String Then
                    ' Add the column name from the parameter name
                    ' i.e.: change "@Item" to "[Item] LIKE @Item" and add it to the collection of strings we're building.
                    aWhereList.Add("[" & Param.ParameterName.Trim("@"c) & "] LIKE " & Param.ParameterName)
                Else
                    ' Add the column name from the parameter name
                    ' i.e.: change "@Item" to "[Item] = @Item" and add it to the collection of strings we're building.
                    aWhereList.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
                End If
            Next
            ' Conditions are ANDed, so a mixed call like @JobCustomerName = "%School%" with
            ' @JobIsComplete = False gives "[JobCustomerName] LIKE @JobCustomerName AND
            ' [JobIsComplete] = @JobIsComplete".
            If aWhereList.Count > 0 Then
                ' Turn the list of parameters into a string array and join it into a single string bound
                ' together by commas as expected by SQL Server.
                strSql &= " WHERE " & Join(aWhereList.ToArray, " AND ")
            End If

            ' Create and open a new SqlClient.SqlConnection object.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Using closes the connection even if the query fails.
                scConnection.Open()

                ' Create and execute a new SqlClient.SqlCommand command
                Using objCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    ' Add any parameters used by the Where clause.
                    objCommand.Parameters.AddRange(aspParams)

                    ' The SqlParameter objects join this command's collection, so they cannot be
                    ' reused in another call.
                    Using daMGR As New SqlDataAdapter(objCommand)
                        Using dtiTable As New clsDtiJob
                            ' A pattern can match many rows; only the first is returned, and with
                            ' no ORDER BY which one is first is not fixed.
                            daMGR.Fill(dtiTable)
                            If dtiTable.Rows.Count > 0 Then
                                driDataRow = CType(dtiTable.Rows(0), clsDriJob)
                            End If
                        End Using
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unchanged; must precede the general Catch.
            Throw

        Catch ex As Exception
            ' Every other failure, including a name without '@', is wrapped here.
            Throw New ApplicationException("clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & ex.Message, ex)

        End Try

        Return driDataRow
    End Function

    ''' <summary>Selects a single record from the "iJob" table.</summary>
    ''' <param name="lngJobID">An Long containing the record primary key</param>
    ''' <returns>A clsDriJob object if successful, else Nothing</returns>
    Friend Shared Function GetDataRow(ByVal lngJobID As Long) As clsDriJob
        ' Nothing is returned when no job has this JobID.
        Dim driDataRow As clsDriJob = Nothing
        Try
            ' Create the Transact-SQL Statement to execute
            Dim strSql As String = "SELECT [JobID], " & _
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

            ' Create and open a new SqlClient.SqlConnection object.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' Using closes the connection even if Fill throws.
                scConnection.Open()

                ' Create and execute a new SqlClient.SqlCommand command
                Using objCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    ' AddWithValue takes its type from the Long, so @JobID is sent as BigInt.
                    objCommand.Parameters.AddWithValue("@JobID", lngJobID)

                    Using daMGR As New SqlDataAdapter(objCommand)
                        Using dtiTable As New clsDtiJob
                            ' JobID is the primary key, so at most one row comes back.
                            daMGR.Fill(dtiTable)
                            If dtiTable.Rows.Count > 0 Then
                                driDataRow = CType(dtiTable.Rows(0), clsDriJob)
                            End If
                        End Using
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unchanged; must precede the general Catch.
            Throw

        Catch ex As Exception
            ' Wrapped with the original kept as InnerException.
            Throw New ApplicationException("clsDbiJob.GetDataRow: Error retrieving data from table ""iJob"": " & ex.Message, ex)

        End Try

        Return driDataRow
    End Function

    ''' <summary>Selects all records from the "iJob" table.</summary>
    ''' <returns>A clsDriJob object if successful, else Nothing</returns>
    Friend Shared Function GetDataTable() As clsDtiJob
        ' Assigned only on success; any failure leaves by an exception, never by returning
        ' Nothing.
        Dim dtiTable As clsDtiJob
        Try
            ' Create the Transact-SQL Statement to execute
            Dim strSql As String = "SELECT [JobID], " & _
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

            ' Create and open a new SqlClient.SqlConnection object.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' Using closes the connection even if Fill throws.
                scConnection.Open()

                ' Create and execute a new SqlClient.SqlCommand command
                Using objCommand As New SqlClient.SqlCommand(strSql, scConnection)

                    Using daMGR As New SqlDataAdapter(objCommand)
                        ' Not disposed here: the filled table is handed to the caller, who owns
                        ' it.
                        dtiTable = New clsDtiJob
                        ' An empty iJob table yields an empty clsDtiJob, not Nothing.
                        daMGR.Fill(dtiTable)
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unchanged; must precede the general Catch.
            Throw

        Catch ex As Exception
            ' Wrapped with the original kept as InnerException.
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)

        End Try
        ' Every row is returned in server order, which is not fixed without ORDER BY.
        Return dtiTable
    End Function

    ''' <summary>Selects all records from the "iJob" table sorted as specified.</summary>
    ''' <param name="strOrderBy">A String containing a comman delimited list of column names (e.g. "JobID", "JobID DESC, JobID")</param>
    ''' <returns>A clsDriJob object if successful, else Nothing</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDtiJob
        Dim dtiTable As clsDtiJob
        ' strOrderBy is pasted into the SQL, so the pattern below admits only bare or bracketed
        ' word names, each with an optional ASC or DESC, separated by commas. "JobNo",
        ' "[JobStartDate] DESC, JobNo ASC" pass; an empty string, quotes, semicolons, parentheses
        ' and expressions fail. The check runs inside Try, so a rejected or Nothing sort order
        ' reaches the caller as ApplicationException with the original exception inside.
        Try
            ' Only allow a list of column names, each with an optional sort direction.
            If Not Regex.IsMatch(strOrderBy, "^\s*\[?\w+\]?(\s+(ASC|DESC))?(\s*,\s*\[?\w+\]?(\s+(ASC|DESC))?)*\s*$", RegexOptions.IgnoreCase) Then Throw New ArgumentException("Invalid sort order: " & strOrderBy)

            ' Create the Transact-SQL Statement to execute
            Dim strSql As String = "SELECT [JobID], " & _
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
                                   "FROM [iJob] ORDER BY " & strOrderBy

            ' Create and open a new SqlClient.SqlConnection object.
            Using scConnection As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                ' A name that passes the pattern but is not an iJob column fails here on the
                ' server and is wrapped below.
                scConnection.Open()

                ' Create and execute a new SqlClient.SqlCommand command
                Using objCommand As New SqlClient.SqlCommand(strSql, scConnection)

                    Using daMGR As New SqlDataAdapter(objCommand)
                        ' Handed to the caller undisposed; the caller owns it.
                        dtiTable = New clsDtiJob
                        ' No matching rows gives an empty table, not Nothing.
                        daMGR.Fill(dtiTable)
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unchanged; must precede the general Catch.
            Throw

        Catch ex As Exception
            ' Covers both a rejected sort order and a server error.
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)

        End Try
        ' Rows arrive in the requested order until the caller re-sorts the table.
        Return dtiTable
    End Function

    ''' <summary>Selects all records from the "iJob" table.</summary>
    ''' <returns>A clsDriJob object if successful, else Nothing</returns>
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() As SqlParameter) As clsDtiJob
        ' Assigned only on success; failures leave by an exception.
        Dim dtiTable As clsDtiJob
        ' Used to build up the list of column/parameters to be updated
        Dim aWhereList As New List(Of String)

        ' Parameter names become column names ("@JobSite" filters [JobSite]) and Trim removes '@'
        ' from both ends. Conditions use = only; GetDataRowLike is the pattern-matching form.
        Try
            ' Create the Transact-SQL Statement to execute
            Dim strSql As String = "SELECT [JobID], " & _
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

            ' Add a WHERE clause if parameters were passed in.
            For Each Param As SqlParameter In aspParams
                ' Enusre Parameter name starts with "@"
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)
                ' Add the column name from the parameter name
                ' i.e.: change "@Item" to "[Item] = @Item" and add it to the array of strings () we're building.
                aWhereList.Add("[" & Param.ParameterName.Trim("@"c) & "] = " & Param.ParameterName)
            Next
            ' No parameters means no WHERE and the whole table, as in the parameterless
            ' GetDataTable. A DBNull value with = matches no rows under default ANSI_NULLS.
            If aWhereList.Count > 0 Then
                ' Turn the list of parameters into a string array and join it into a single string bound
                ' together by commas as expected by SQL Server.
                strSql &= " WHERE " & Join(aWhereList.ToArray, " AND ")
            End If

            ' Create and open a new SqlClient.SqlConnection object.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Using closes the connection even if Fill throws.
                scConnection.Open()

                ' Create and execute a new SqlClient.SqlCommand command
                Using objCommand As New SqlClient.SqlCommand(strSql, scConnection)
                    ' Add any parameters used by the Where clause.
                    objCommand.Parameters.AddRange(aspParams)

                    ' The parameters now belong to this command's collection and cannot be reused
                    ' in another call.
                    Using daMGR As New SqlDataAdapter(objCommand)
                        ' Handed to the caller undisposed; the caller owns it.
                        dtiTable = New clsDtiJob
                        ' No match gives an empty table, never Nothing.
                        daMGR.Fill(dtiTable)
                    End Using

                End Using

                scConnection.Close()
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' Rethrown unchanged; must precede the general Catch.
            Throw

        Catch ex As Exception
            ' A wrongly named parameter or a missing '@' is reported here as ApplicationException.
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)

        End Try
        ' Every matching row, in no fixed order.
        Return dtiTable
    End Function

End Class
