' Writes rows of the iJob table through ADO.NET. Two Insert overloads add a job inside a caller's
' open transaction: one returns the JobID the database generated, and the other stores a JobID the
' caller supplies. Three Update overloads rewrite the row matched by JobID. The full-column
' overloads map twenty job values besides JobID to typed parameters, turning absent optional
' values into SQL NULL via DBNull.Value. Two Update overloads open their own connection from the
' application connection string, and the rest borrow the caller's. Every method rethrows thread
' aborts unchanged and wraps other failures in ApplicationException, keeping the original as
' InnerException.
Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJob

    ''' <summary>
    ''' Inserts one job inside the caller's transaction and returns the JobID the database generated
    ''' for it. scConnection must already be open and stTransaction must belong to it. Both are only
    ''' borrowed, so the caller commits, rolls back and disposes them. The identity query after the
    ''' insert runs on the same connection and transaction, so it sees the new row even before
    ''' commit.
    ''' </summary>
    Friend Shared Function Insert(ByVal scConnection As SqlConnection, _
                                  ByVal stTransaction As SqlTransaction, _
                                  ByVal strJobDescription As String, _
                                  ByVal strJobNo As String, _
                                  ByVal dtJobStartDate As Date, _
                                  ByVal dtJobFinishDate As Date, _
                                  ByVal blnJobIsInactive As Boolean, _
                                  ByVal intJobPercentageComplete As Integer, _
                                  ByVal blnJobIsComplete As Boolean, _
                                  ByVal lngiEmployeeContactContactID As Long, _
                                  ByVal strJobContact As String, _
                                  ByVal strJobSite As String, _
                                  ByVal strJobLocation As String, _
                                  ByVal strJobCustomerName As String, _
                                  ByVal blnJobIsSentToMYOB As Nullable(Of Boolean), _
                                  ByVal dtJobSentToMYOBDate As Nullable(Of Date), _
                                  ByVal strJobAdditionalNote As String, _
                                  ByVal blnJobIsProgress As Nullable(Of Boolean), _
                                  ByVal blnJobIsPending As Nullable(Of Boolean), _
                                  ByVal blnJobIsSignOff As Nullable(Of Boolean), _
                                  ByVal strJobOrderNumber As String, _
                                  ByVal decJobQuotedPrice As Nullable(Of Decimal)) As Long
        ' This method never rolls back. If any step fails, including the identity read, the
        ' transaction is left to the caller, who receives an ApplicationException and decides what
        ' to do.
        Try

            ' Install command
            Dim strSQLInsert As String = "INSERT INTO [iJob] ([JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice]) VALUES (@JobDescription, @JobNo, @JobStartDate, @JobFinishDate, @JobIsInactive, @JobPercentageComplete, @JobIsComplete, @iEmployeeContactContactID, @JobContact, @JobSite, @JobLocation, @JobCustomerName, @JobIsSentToMYOB, @JobSentToMYOBDate, @JobAdditionalNote, @JobIsProgress, @JobIsPending, @JobIsSignOff, @JobOrderNumber, @JobQuotedPrice)"

            ' Create the insert Command object
            Using scCommand As New SqlCommand(strSQLInsert, scConnection, stTransaction)

                ' Add parameters

                scCommand.Parameters.Add("@JobDescription", SqlDbType.NVarChar).Value = strJobDescription
                ' This and the other plain strings go straight into Value without a Nothing check.
                ' Only the note and order number below are mapped to SQL NULL, so callers are
                ' expected to pass real text here. No Size is set on these NVarChar parameters, so
                ' ADO.NET takes the size from each string's own length.
                scCommand.Parameters.Add("@JobNo", SqlDbType.NVarChar).Value = strJobNo
                ' SqlDbType.DateTime accepts a narrower range than the .NET Date type. An unset
                ' Date (its default, Date.MinValue) is rejected when the command executes and
                ' surfaces as the wrapped exception below.
                scCommand.Parameters.Add("@JobStartDate", SqlDbType.DateTime).Value = dtJobStartDate
                scCommand.Parameters.Add("@JobFinishDate", SqlDbType.DateTime).Value = dtJobFinishDate
                ' A Boolean is sent as a Bit, with True becoming 1 and False becoming 0.
                scCommand.Parameters.Add("@JobIsInactive", SqlDbType.Bit).Value = blnJobIsInactive
                ' The value is stored as given. No range check such as 0 to 100 is made here, so
                ' any Integer reaches the column.
                scCommand.Parameters.Add("@JobPercentageComplete", SqlDbType.Int).Value = intJobPercentageComplete
                scCommand.Parameters.Add("@JobIsComplete", SqlDbType.Bit).Value = blnJobIsComplete
                ' Sent as BigInt to match the Long. No lookup is made here to confirm that the
                ' contact exists.
                scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID
                scCommand.Parameters.Add("@JobContact", SqlDbType.NVarChar).Value = strJobContact
                scCommand.Parameters.Add("@JobSite", SqlDbType.NVarChar).Value = strJobSite
                scCommand.Parameters.Add("@JobLocation", SqlDbType.NVarChar).Value = strJobLocation
                scCommand.Parameters.Add("@JobCustomerName", SqlDbType.NVarChar).Value = strJobCustomerName
                ' ADO.NET sends SQL NULL only for DBNull.Value, so each optional value is tested
                ' first. An empty Nullable maps to DBNull.Value. One with a value is boxed to its
                ' plain Boolean, so a Nullable holding True is sent as bit 1.
                If (blnJobIsSentToMYOB.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = blnJobIsSentToMYOB
                End If
                ' The same NULL rule applies to the optional date. A present date is still subject
                ' to the DateTime range noted above.
                If (dtJobSentToMYOBDate.HasValue = False) Then
                    scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = dtJobSentToMYOBDate
                End If
                ' For strings the test is Is Nothing, not emptiness. Nothing stores NULL, while an
                ' empty string "" is stored as an empty value, so the two stay distinguishable in
                ' the column.
                If (strJobAdditionalNote Is Nothing) Then
                    scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = strJobAdditionalNote
                End If
                If (blnJobIsProgress.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = blnJobIsProgress
                End If
                If (blnJobIsPending.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = blnJobIsPending
                End If
                If (blnJobIsSignOff.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = blnJobIsSignOff
                End If
                If (strJobOrderNumber Is Nothing) Then
                    scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = strJobOrderNumber
                End If
                ' An absent price stores NULL, so a job with no quoted price stays distinct from
                ' one quoted at 0, which is stored as 0.
                If (decJobQuotedPrice.HasValue = False) Then
                    scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = decJobQuotedPrice
                End If

                ' Execute command
                scCommand.ExecuteNonQuery()
            End Using

            ' Retrieve the JobID
            Using cmd2 As New SqlCommand("SELECT @@Identity", scConnection, stTransaction)
                ' @@Identity is read on the same connection and transaction right after the
                ' insert, so it gives the last identity value generated in this session.
                ' ExecuteScalar returns it boxed as a numeric value and CLng converts it, e.g. 42
                ' becomes 42L. If no identity was produced, the result is DBNull and CLng throws,
                ' which ends up wrapped below.
                Return CLng(cmd2.ExecuteScalar())
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged, so they are not turned into
            ' ApplicationException like other errors.
            Throw

        Catch ex As Exception
            ' Every other error, whether from SQL, conversion or connection state, is wrapped
            ' here. The message names the method and the table, and the original is kept as
            ' InnerException for callers that need the SqlException details.
            Throw New ApplicationException("clsDbiJob.Insert: Error inserting record to table ""iJob"": " & ex.Message, ex)

        End Try
    End Function

    ''' <summary>
    ''' Inserts a job with a caller-supplied JobID instead of reading one back, so nothing is
    ''' returned. VB picks this overload when a Long JobID follows the transaction argument. It
    ''' shares the contract of the overload above: an open connection, a transaction belonging to
    ''' it, and commit or rollback left to the caller. A JobID the table will not accept fails at
    ''' ExecuteNonQuery and arrives as the wrapped ApplicationException.
    ''' </summary>
    Friend Shared Sub Insert(ByVal scConnection As SqlConnection, _
                    ByVal stTransaction As SqlTransaction, _
                    ByVal lngJobID As Long, _
                    ByVal strJobDescription As String, _
                    ByVal strJobNo As String, _
                    ByVal dtJobStartDate As Date, _
                    ByVal dtJobFinishDate As Date, _
                    ByVal blnJobIsInactive As Boolean, _
                    ByVal intJobPercentageComplete As Integer, _
                    ByVal blnJobIsComplete As Boolean, _
                    ByVal lngiEmployeeContactContactID As Long, _
                    ByVal strJobContact As String, _
                    ByVal strJobSite As String, _
                    ByVal strJobLocation As String, _
                    ByVal strJobCustomerName As String, _
                    ByVal blnJobIsSentToMYOB As Nullable(Of Boolean), _
                    ByVal dtJobSentToMYOBDate As Nullable(Of Date), _
                    ByVal strJobAdditionalNote As String, _
                    ByVal blnJobIsProgress As Nullable(Of Boolean), _
                    ByVal blnJobIsPending As Nullable(Of Boolean), _
                    ByVal blnJobIsSignOff As Nullable(Of Boolean), _
                    ByVal strJobOrderNumber As String, _
                    ByVal decJobQuotedPrice As Nullable(Of Decimal))
        ' Each @name in the VALUES list needs a parameter of the same name below. The order of the
        ' Add calls does not matter because SqlClient binds parameters by name. The column list
        ' differs from the returning Insert only by the leading JobID.
        Try

            ' Install command
            Dim strSQLInsert As String = "INSERT INTO [iJob] ([JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice]) VALUES (@JobID, @JobDescription, @JobNo, @JobStartDate, @JobFinishDate, @JobIsInactive, @JobPercentageComplete, @JobIsComplete, @iEmployeeContactContactID, @JobContact, @JobSite, @JobLocation, @JobCustomerName, @JobIsSentToMYOB, @JobSentToMYOBDate, @JobAdditionalNote, @JobIsProgress, @JobIsPending, @JobIsSignOff, @JobOrderNumber, @JobQuotedPrice)"

            ' Create the insert Command object
            Using scCommand As New SqlCommand(strSQLInsert, scConnection, stTransaction)

                ' Add parameters
                scCommand.Parameters.Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                ' From here the mapping is identical to the returning Insert. A new column must
                ' therefore be added to the SQL text and parameter list of every overload in this
                ' class.
                scCommand.Parameters.Add("@JobDescription", SqlDbType.NVarChar).Value = strJobDescription
                scCommand.Parameters.Add("@JobNo", SqlDbType.NVarChar).Value = strJobNo
                scCommand.Parameters.Add("@JobStartDate", SqlDbType.DateTime).Value = dtJobStartDate
                scCommand.Parameters.Add("@JobFinishDate", SqlDbType.DateTime).Value = dtJobFinishDate
                scCommand.Parameters.Add("@JobIsInactive", SqlDbType.Bit).Value = blnJobIsInactive
                scCommand.Parameters.Add("@JobPercentageComplete", SqlDbType.Int).Value = intJobPercentageComplete
                scCommand.Parameters.Add("@JobIsComplete", SqlDbType.Bit).Value = blnJobIsComplete
                scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID
                scCommand.Parameters.Add("@JobContact", SqlDbType.NVarChar).Value = strJobContact
                scCommand.Parameters.Add("@JobSite", SqlDbType.NVarChar).Value = strJobSite
                scCommand.Parameters.Add("@JobLocation", SqlDbType.NVarChar).Value = strJobLocation
                scCommand.Parameters.Add("@JobCustomerName", SqlDbType.NVarChar).Value = strJobCustomerName
                If (blnJobIsSentToMYOB.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = blnJobIsSentToMYOB
                End If
                If (dtJobSentToMYOBDate.HasValue = False) Then
                    scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = dtJobSentToMYOBDate
                End If
                ' Passing Nothing here stores NULL, and an empty string stores an empty note.
                If (strJobAdditionalNote Is Nothing) Then
                    scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = strJobAdditionalNote
                End If
                If (blnJobIsProgress.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = blnJobIsProgress
                End If
                If (blnJobIsPending.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = blnJobIsPending
                End If
                If (blnJobIsSignOff.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = blnJobIsSignOff
                End If
                If (strJobOrderNumber Is Nothing) Then
                    scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = strJobOrderNumber
                End If
                If (decJobQuotedPrice.HasValue = False) Then
                    scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = decJobQuotedPrice
                End If

                ' Execute command
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' As in the other methods, a thread abort passes through unwrapped.
            Throw

        Catch ex As Exception
            ' The message text is the same as in the returning Insert, so only the stack trace
            ' tells the two overloads apart.
            Throw New ApplicationException("clsDbiJob.Insert: Error inserting record to table ""iJob"": " & ex.Message, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Overwrites every column except JobID in the row whose JobID matches. It opens its own
    ''' connection rather than joining a caller's, so the change commits on its own and is not part
    ''' of any transaction the caller holds. Optional values left empty set their columns to NULL,
    ''' so callers must pass the current value of anything they mean to keep. The affected-row count
    ''' is ignored, so an unknown JobID changes nothing and raises no error.
    ''' </summary>
    Friend Shared Sub Update(ByVal lngJobID As Long, _
                             ByVal strJobDescription As String, _
                             ByVal strJobNo As String, _
                             ByVal dtJobStartDate As Date, _
                             ByVal dtJobFinishDate As Date, _
                             ByVal blnJobIsInactive As Boolean, _
                             ByVal intJobPercentageComplete As Integer, _
                             ByVal blnJobIsComplete As Boolean, _
                             ByVal lngiEmployeeContactContactID As Long, _
                             ByVal strJobContact As String, _
                             ByVal strJobSite As String, _
                             ByVal strJobLocation As String, _
                             ByVal strJobCustomerName As String, _
                             ByVal blnJobIsSentToMYOB As Nullable(Of Boolean), _
                             ByVal dtJobSentToMYOBDate As Nullable(Of Date), _
                             ByVal strJobAdditionalNote As String, _
                             ByVal blnJobIsProgress As Nullable(Of Boolean), _
                             ByVal blnJobIsPending As Nullable(Of Boolean), _
                             ByVal blnJobIsSignOff As Nullable(Of Boolean), _
                             ByVal strJobOrderNumber As String, _
                             ByVal decJobQuotedPrice As Nullable(Of Decimal))
        ' JobID appears only in the WHERE clause, so this method never changes a job's key.
        Try

            ' Create the update command
            Dim strSQLUpdate As String = "UPDATE [iJob] SET [JobDescription] = @JobDescription, [JobNo] = @JobNo, [JobStartDate] = @JobStartDate, [JobFinishDate] = @JobFinishDate, [JobIsInactive] = @JobIsInactive, [JobPercentageComplete] = @JobPercentageComplete, [JobIsComplete] = @JobIsComplete, [iEmployeeContactContactID] = @iEmployeeContactContactID, [JobContact] = @JobContact, [JobSite] = @JobSite, [JobLocation] = @JobLocation, [JobCustomerName] = @JobCustomerName, [JobIsSentToMYOB] = @JobIsSentToMYOB, [JobSentToMYOBDate] = @JobSentToMYOBDate, [JobAdditionalNote] = @JobAdditionalNote, [JobIsProgress] = @JobIsProgress, [JobIsPending] = @JobIsPending, [JobIsSignOff] = @JobIsSignOff, [JobOrderNumber] = @JobOrderNumber, [JobQuotedPrice] = @JobQuotedPrice WHERE [JobID] = @JobID"

            ' Create the Database Connection object
            Using cnDatabase As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection string comes from ApplicationVariables.gConnectionString. The
                ' Using block disposes the connection on every exit path, including an exception
                ' thrown before the Close call below.
                cnDatabase.Open()

                ' Create the Command object
                Using scCommand As New SqlCommand(strSQLUpdate, cnDatabase)


                    ' Add parameters
                    scCommand.Parameters.Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                    ' Same value-to-parameter mapping as the Insert overloads. The WHERE clause
                    ' relies on the @JobID added just above.
                    scCommand.Parameters.Add("@JobDescription", SqlDbType.NVarChar).Value = strJobDescription
                    scCommand.Parameters.Add("@JobNo", SqlDbType.NVarChar).Value = strJobNo
                    scCommand.Parameters.Add("@JobStartDate", SqlDbType.DateTime).Value = dtJobStartDate
                    scCommand.Parameters.Add("@JobFinishDate", SqlDbType.DateTime).Value = dtJobFinishDate
                    scCommand.Parameters.Add("@JobIsInactive", SqlDbType.Bit).Value = blnJobIsInactive
                    scCommand.Parameters.Add("@JobPercentageComplete", SqlDbType.Int).Value = intJobPercentageComplete
                    scCommand.Parameters.Add("@JobIsComplete", SqlDbType.Bit).Value = blnJobIsComplete
                    scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID
                    scCommand.Parameters.Add("@JobContact", SqlDbType.NVarChar).Value = strJobContact
                    scCommand.Parameters.Add("@JobSite", SqlDbType.NVarChar).Value = strJobSite
                    scCommand.Parameters.Add("@JobLocation", SqlDbType.NVarChar).Value = strJobLocation
                    scCommand.Parameters.Add("@JobCustomerName", SqlDbType.NVarChar).Value = strJobCustomerName
                    If (blnJobIsSentToMYOB.HasValue = False) Then
                        scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = blnJobIsSentToMYOB
                    End If
                    If (dtJobSentToMYOBDate.HasValue = False) Then
                        scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = dtJobSentToMYOBDate
                    End If
                    ' Passing Nothing clears the stored note to NULL rather than leaving it
                    ' untouched, because this overload always writes every column.
                    If (strJobAdditionalNote Is Nothing) Then
                        scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = strJobAdditionalNote
                    End If
                    If (blnJobIsProgress.HasValue = False) Then
                        scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = blnJobIsProgress
                    End If
                    If (blnJobIsPending.HasValue = False) Then
                        scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = blnJobIsPending
                    End If
                    If (blnJobIsSignOff.HasValue = False) Then
                        scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = blnJobIsSignOff
                    End If
                    If (strJobOrderNumber Is Nothing) Then
                        scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = strJobOrderNumber
                    End If
                    If (decJobQuotedPrice.HasValue = False) Then
                        scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = decJobQuotedPrice
                    End If

                    ' Execute command
                    scCommand.ExecuteNonQuery()
                End Using

                ' Close database connection
                cnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are rethrown as they are.
            Throw

        Catch ex As Exception
            ' Other failures arrive wrapped with the Update name, including a failure to open the
            ' connection.
            Throw New ApplicationException("clsDbiJob.Update: Error updating record in table ""iJob"": " & ex.Message, ex)

        End Try
    End Sub

    Friend Shared Sub Update(ByVal lngJobID As Long, _
                             ParamArray aspParams As SqlParameter())
        ' Exceptions thrown inside this Try, including the name check below, reach the general
        ' handler at the end and are wrapped once more.
        Try

            ' Install the column updates
            Dim aSetFields As New List(Of String)
            ' Builds one assignment per parameter, in array order. Column names come from the
            ' parameter names and become part of the statement text, while the values are bound as
            ' parameters. With an empty array the SET list is empty and the server rejects the
            ' statement, which arrives wrapped.
            For Each spParam As SqlParameter In aspParams
                ' A name without a leading @ is rejected before any connection is opened. This
                ' ApplicationException is caught by the handler below, so callers find it as the
                ' InnerException of the outer one.
                If (Not spParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' TrimStart removes the leading @ only for the bracketed column name and keeps the
                ' full name as the value reference. For example, @JobSite yields [JobSite] =
                ' @JobSite.
                aSetFields.Add("[" & spParam.ParameterName.TrimStart("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Create the update command
            Dim strSQLUpdate As String = "UPDATE [iJob] SET " & String.Join(", ", aSetFields.ToArray()) & " WHERE [JobID] = @JobID"

            ' Create the Database Connection object
            Using cnDatabase As New SqlConnection(ApplicationVariables.gConnectionString)
                ' The connection is opened only after the SQL text is complete, so a badly named
                ' parameter fails without contacting the database.
                cnDatabase.Open()

                ' Create the Command object
                Using scCommand As New SqlCommand(strSQLUpdate, cnDatabase)

                    ' Add parameters
                    scCommand.Parameters.Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                    ' AddRange attaches the caller's own SqlParameter objects, not copies, so they
                    ' must not already belong to another command's collection. A caller parameter
                    ' named @JobID would add a SET entry for JobID and duplicate the @JobID
                    ' parameter added just above.
                    scCommand.Parameters.AddRange(aspParams)

                    ' Execute command
                    scCommand.ExecuteNonQuery()
                End Using

                ' Close database connection
                cnDatabase.Close()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged.
            Throw

        Catch ex As Exception
            ' Other errors are wrapped with the Update name and table, keeping the original as
            ' InnerException.
            Throw New ApplicationException("clsDbiJob.Update: Error updating record in table ""iJob"": " & ex.Message, ex)

        End Try
    End Sub

    ''' <summary>
    ''' Same full-column update as the first Update, but run on a connection the caller supplies.
    ''' That connection must already be open, and this method neither opens, closes nor disposes it.
    ''' No transaction is assigned to the command. The affected-row count is ignored here as well,
    ''' so a missing JobID passes silently.
    ''' </summary>
    Friend Shared Sub Update(ByVal scConnection As SqlConnection, _
                             ByVal lngJobID As Long, _
                             ByVal strJobDescription As String, _
                             ByVal strJobNo As String, _
                             ByVal dtJobStartDate As Date, _
                             ByVal dtJobFinishDate As Date, _
                             ByVal blnJobIsInactive As Boolean, _
                             ByVal intJobPercentageComplete As Integer, _
                             ByVal blnJobIsComplete As Boolean, _
                             ByVal lngiEmployeeContactContactID As Long, _
                             ByVal strJobContact As String, _
                             ByVal strJobSite As String, _
                             ByVal strJobLocation As String, _
                             ByVal strJobCustomerName As String, _
                             ByVal blnJobIsSentToMYOB As Nullable(Of Boolean), _
                             ByVal dtJobSentToMYOBDate As Nullable(Of Date), _
                             ByVal strJobAdditionalNote As String, _
                             ByVal blnJobIsProgress As Nullable(Of Boolean), _
                             ByVal blnJobIsPending As Nullable(Of Boolean), _
                             ByVal blnJobIsSignOff As Nullable(Of Boolean), _
                             ByVal strJobOrderNumber As String, _
                             ByVal decJobQuotedPrice As Nullable(Of Decimal))
        ' This SQL text matches the self-connecting Update word for word, so a column change must
        ' be made in both strings.
        Try

            ' Create the update command
            Dim strSQLUpdate As String = "UPDATE [iJob] SET [JobDescription] = @JobDescription, [JobNo] = @JobNo, [JobStartDate] = @JobStartDate, [JobFinishDate] = @JobFinishDate, [JobIsInactive] = @JobIsInactive, [JobPercentageComplete] = @JobPercentageComplete, [JobIsComplete] = @JobIsComplete, [iEmployeeContactContactID] = @iEmployeeContactContactID, [JobContact] = @JobContact, [JobSite] = @JobSite, [JobLocation] = @JobLocation, [JobCustomerName] = @JobCustomerName, [JobIsSentToMYOB] = @JobIsSentToMYOB, [JobSentToMYOBDate] = @JobSentToMYOBDate, [JobAdditionalNote] = @JobAdditionalNote, [JobIsProgress] = @JobIsProgress, [JobIsPending] = @JobIsPending, [JobIsSignOff] = @JobIsSignOff, [JobOrderNumber] = @JobOrderNumber, [JobQuotedPrice] = @JobQuotedPrice WHERE [JobID] = @JobID"

            ' Create the Command object
            Using scCommand As New SqlCommand(strSQLUpdate, scConnection)

                ' Add parameters
                scCommand.Parameters.Add("@JobID", SqlDbType.BigInt).Value = lngJobID
                ' The mapping repeats the other overloads: plain values are bound directly, and
                ' optional ones switch to DBNull.Value when absent.
                scCommand.Parameters.Add("@JobDescription", SqlDbType.NVarChar).Value = strJobDescription
                scCommand.Parameters.Add("@JobNo", SqlDbType.NVarChar).Value = strJobNo
                scCommand.Parameters.Add("@JobStartDate", SqlDbType.DateTime).Value = dtJobStartDate
                scCommand.Parameters.Add("@JobFinishDate", SqlDbType.DateTime).Value = dtJobFinishDate
                scCommand.Parameters.Add("@JobIsInactive", SqlDbType.Bit).Value = blnJobIsInactive
                scCommand.Parameters.Add("@JobPercentageComplete", SqlDbType.Int).Value = intJobPercentageComplete
                scCommand.Parameters.Add("@JobIsComplete", SqlDbType.Bit).Value = blnJobIsComplete
                scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID
                scCommand.Parameters.Add("@JobContact", SqlDbType.NVarChar).Value = strJobContact
                scCommand.Parameters.Add("@JobSite", SqlDbType.NVarChar).Value = strJobSite
                scCommand.Parameters.Add("@JobLocation", SqlDbType.NVarChar).Value = strJobLocation
                scCommand.Parameters.Add("@JobCustomerName", SqlDbType.NVarChar).Value = strJobCustomerName
                If (blnJobIsSentToMYOB.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = blnJobIsSentToMYOB
                End If
                If (dtJobSentToMYOBDate.HasValue = False) Then
                    scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = dtJobSentToMYOBDate
                End If
                ' Nothing stores NULL and replaces any note stored before.
                If (strJobAdditionalNote Is Nothing) Then
                    scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = strJobAdditionalNote
                End If
                If (blnJobIsProgress.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = blnJobIsProgress
                End If
                If (blnJobIsPending.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = blnJobIsPending
                End If
                If (blnJobIsSignOff.HasValue = False) Then
                    scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = blnJobIsSignOff
                End If
                ' An order number of Nothing also stores NULL, overwriting the previous value.
                If (strJobOrderNumber Is Nothing) Then
                    scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = strJobOrderNumber
                End If
                If (decJobQuotedPrice.HasValue = False) Then
                    scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = decJobQuotedPrice
                End If

                ' Execute command
                scCommand.ExecuteNonQuery()
            End Using

        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged.
            Throw

        Catch ex As Exception
            ' Other errors are wrapped. The connection belongs to the caller, so it is left in
            ' whatever state the failure put it in.
            Throw New ApplicationException("clsDbiJob.Update: Error updating record in table ""iJob"": " & ex.Message, ex)

        End Try
    End Sub

End Class
