' Writes one new row to the iJob table with parameterized SQL Server INSERT commands, offered as
' four Insert overloads that differ on two axes: whether the database assigns JobID or the caller
' passes it, and whether the method opens its own connection from
' ApplicationVariables.gConnectionString or runs on a connection the caller supplies. Every
' overload names the same columns, binds each argument to a named parameter, turns an empty
' nullable argument or one of the two optional strings into DBNull, and runs the insert once. The
' two overloads without a JobID argument then run SELECT @@Identity on that same connection and
' return the result as the new key. All four let a thread abort pass unchanged and wrap any other
' failure in an ApplicationException that keeps the original as its inner exception.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CyrofenInventoryBusinessFramework

''' <summary>
'''Contains methods to maniuplate data in the iJob table
'''</summary>
Partial Friend NotInheritable Class clsDbiJob

    ''' <summary>
    ''' Inserts a job row on a connection of its own and returns the JobID the database generated
    ''' for it. The connection is opened, used for both the insert and the identity read, and closed
    ''' within this call, so none of this work is shared with the caller's other database work.
    ''' </summary>
    Friend Shared Function Insert( _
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
            ByVal blnJobIsSentToMYOB As Boolean?, _
            ByVal dtJobSentToMYOBDate As Date?, _
            ByVal strJobAdditionalNote As String, _
            ByVal blnJobIsProgress As Boolean?, _
            ByVal blnJobIsPending As Boolean?, _
            ByVal blnJobIsSignOff As Boolean?, _
            ByVal strJobOrderNumber As String, _
            ByVal decJobQuotedPrice As Decimal?) As Long
        ' The whole body sits in one Try so that building the query, opening the connection,
        ' binding and both commands all report through the same two catch paths below.
        Try
            ' Twenty columns are named here and twenty placeholders follow; SQL Server pairs them
            ' by position, so adding or removing a column means editing both lists in step and
            ' adding a matching Parameters.Add below, whose name must equal the placeholder
            ' because binding is by name.
            Dim strQuery As String = "" & _
                    "INSERT INTO [iJob] (" & _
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
                    "[JobQuotedPrice]" & _
                    ") VALUES (" & _
                    "@JobDescription, " & _
                    "@JobNo, " & _
                    "@JobStartDate, " & _
                    "@JobFinishDate, " & _
                    "@JobIsInactive, " & _
                    "@JobPercentageComplete, " & _
                    "@JobIsComplete, " & _
                    "@iEmployeeContactContactID, " & _
                    "@JobContact, " & _
                    "@JobSite, " & _
                    "@JobLocation, " & _
                    "@JobCustomerName, " & _
                    "@JobIsSentToMYOB, " & _
                    "@JobSentToMYOBDate, " & _
                    "@JobAdditionalNote, " & _
                    "@JobIsProgress, " & _
                    "@JobIsPending, " & _
                    "@JobIsSignOff, " & _
                    "@JobOrderNumber, " & _
                    "@JobQuotedPrice" & _
                    ")"

            ' The Using block disposes the connection even when a command throws, so it is
            ' released on the failure path as well as the success path.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opening can fail on a bad connection string or an unreachable server, and that
                ' failure takes the same wrapped-exception route as a failed insert.
                scConnection.Open()

                ' The order of the Parameters.Add calls does not matter to SQL Server; only their
                ' names must match the @ placeholders in strQuery.
                Using scCommand As New SqlCommand(strQuery, scConnection)
                    ' The six required text columns are bound straight from their arguments with
                    ' no Nothing check; a Nothing value leaves the parameter with no value,
                    ' SqlClient treats it as not supplied and the command fails, which reaches the
                    ' caller as the wrapped ApplicationException. No size is set, so SqlClient
                    ' sizes each NVarChar from the length of the value.
                    scCommand.Parameters.Add("@JobDescription", SqlDbType.NVarChar).Value = strJobDescription
                    scCommand.Parameters.Add("@JobNo", SqlDbType.NVarChar).Value = strJobNo
                    ' Both dates are plain Date values and are always sent; an uninitialised Date
                    ' (Date.MinValue) falls below the range the SQL datetime type accepts, so the
                    ' insert fails instead of storing it.
                    scCommand.Parameters.Add("@JobStartDate", SqlDbType.DateTime).Value = dtJobStartDate
                    scCommand.Parameters.Add("@JobFinishDate", SqlDbType.DateTime).Value = dtJobFinishDate
                    scCommand.Parameters.Add("@JobIsInactive", SqlDbType.Bit).Value = blnJobIsInactive
                    ' The percentage is sent as given, because nothing here limits it to 0 through
                    ' 100; a value of 150 goes to the database unchanged.
                    scCommand.Parameters.Add("@JobPercentageComplete", SqlDbType.Int).Value = intJobPercentageComplete
                    scCommand.Parameters.Add("@JobIsComplete", SqlDbType.Bit).Value = blnJobIsComplete
                    ' The employee contact key is a required Long, so a value of 0 is written as 0
                    ' and never as NULL.
                    scCommand.Parameters.Add("@iEmployeeContactContactID", SqlDbType.BigInt).Value = lngiEmployeeContactContactID
                    scCommand.Parameters.Add("@JobContact", SqlDbType.NVarChar).Value = strJobContact
                    scCommand.Parameters.Add("@JobSite", SqlDbType.NVarChar).Value = strJobSite
                    scCommand.Parameters.Add("@JobLocation", SqlDbType.NVarChar).Value = strJobLocation
                    scCommand.Parameters.Add("@JobCustomerName", SqlDbType.NVarChar).Value = strJobCustomerName
                    ' Each nullable argument is tested with HasValue and sent as DBNull.Value when
                    ' empty, because a bare Nothing would leave the parameter unsupplied instead
                    ' of writing SQL NULL; with a value present, the boxed Boolean goes out as a
                    ' bit, True as 1.
                    If Not blnJobIsSentToMYOB.HasValue Then
                        scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = blnJobIsSentToMYOB
                    End If
                    ' The sent date is handled apart from blnJobIsSentToMYOB, and nothing ties the
                    ' two together, so True with no date, or a date with the flag left empty, are
                    ' both inserted as given.
                    If Not dtJobSentToMYOBDate.HasValue Then
                        scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = dtJobSentToMYOBDate
                    End If
                    ' Of the string arguments, only the additional note and the order number get
                    ' this Nothing check, which makes them the two optional text columns; Nothing
                    ' becomes SQL NULL, while an empty string is stored as an empty string.
                    If strJobAdditionalNote Is Nothing Then
                        scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = strJobAdditionalNote
                    End If
                    ' The progress, pending and sign-off flags are three separate nullable bits
                    ' with no rule linking them here, so any mix of True, False and NULL is
                    ' accepted.
                    If Not blnJobIsProgress.HasValue Then
                        scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = blnJobIsProgress
                    End If
                    If Not blnJobIsPending.HasValue Then
                        scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = blnJobIsPending
                    End If
                    If Not blnJobIsSignOff.HasValue Then
                        scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = blnJobIsSignOff
                    End If
                    If strJobOrderNumber Is Nothing Then
                        scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = strJobOrderNumber
                    End If
                    ' No precision or scale is set on the decimal parameter, so these come from
                    ' the value passed and not from this code.
                    If Not decJobQuotedPrice.HasValue Then
                        scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = decJobQuotedPrice
                    End If

                    ' The affected-row count from ExecuteNonQuery is not read, so success is
                    ' judged only by the absence of an exception.
                    scCommand.ExecuteNonQuery()
                End Using

                Dim lngJobID As Long
                ' @@Identity reports the last identity value generated on this connection in any
                ' scope, so it has to run on the same open connection straight after the insert; a
                ' trigger on iJob that inserts into another table with an identity column would
                ' change what it returns.
                Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                    ' ExecuteScalar returns an Object holding a SQL numeric value, which the
                    ' implicit conversion turns into a Long; when no identity value exists on the
                    ' connection it returns DBNull, the conversion throws, and the caller gets the
                    ' wrapped ApplicationException.
                    lngJobID = scCommand.ExecuteScalar()
                End Using

                ' The identity value has already been copied into lngJobID, so closing here,
                ' before the Using block disposes the connection, loses nothing.
                scConnection.Close()

                ' Returning from inside the Using block still disposes the connection before
                ' control reaches the caller.
                Return lngJobID
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException

            ' A ThreadAbortException is rethrown as it is, so an aborting thread is not reported
            ' as an ordinary insert error; this catch has to stay above the general Exception
            ' catch, which would otherwise take it first.
            Throw
        Catch exException As Exception

            ' Any other failure is wrapped with the method and table named ahead of the original
            ' message, so an inner message M becomes clsDbiJob.Insert: Error inserting record to
            ' table "iJob": M, and the original stays available as InnerException for its type and
            ' stack trace.
            Throw New ApplicationException("clsDbiJob.Insert: Error inserting record to table ""iJob"": " & exException.Message, exException)
        End Try
    End Function

    Friend Shared Sub Insert( _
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
            ByVal blnJobIsSentToMYOB As Boolean?, _
            ByVal dtJobSentToMYOBDate As Date?, _
            ByVal strJobAdditionalNote As String, _
            ByVal blnJobIsProgress As Boolean?, _
            ByVal blnJobIsPending As Boolean?, _
            ByVal blnJobIsSignOff As Boolean?, _
            ByVal strJobOrderNumber As String, _
            ByVal decJobQuotedPrice As Decimal?)
        Try
            ' This is the same statement as the generated-key overload with JobID added as the
            ' first column and @JobID as the first value, which gives twenty-one of each; the two
            ' lists must stay aligned position by position.
            Dim strQuery As String = "" & _
                    "INSERT INTO [iJob] (" & _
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
                    "[JobQuotedPrice]" & _
                    ") VALUES (" & _
                    "@JobID, " & _
                    "@JobDescription, " & _
                    "@JobNo, " & _
                    "@JobStartDate, " & _
                    "@JobFinishDate, " & _
                    "@JobIsInactive, " & _
                    "@JobPercentageComplete, " & _
                    "@JobIsComplete, " & _
                    "@iEmployeeContactContactID, " & _
                    "@JobContact, " & _
                    "@JobSite, " & _
                    "@JobLocation, " & _
                    "@JobCustomerName, " & _
                    "@JobIsSentToMYOB, " & _
                    "@JobSentToMYOBDate, " & _
                    "@JobAdditionalNote, " & _
                    "@JobIsProgress, " & _
                    "@JobIsPending, " & _
                    "@JobIsSignOff, " & _
                    "@JobOrderNumber, " & _
                    "@JobQuotedPrice" & _
                    ")"

            ' A new connection for each call means this insert runs on its own and cannot join a
            ' transaction the caller holds on a different connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                Using scCommand As New SqlCommand(strQuery, scConnection)
                    ' The caller's key is bound as BigInt to match the Long argument; every other
                    ' binding below follows the same Nothing and HasValue rules as the
                    ' generated-key overload.
                    scCommand.Parameters.Add("@JobID", SqlDbType.BigInt).Value = lngJobID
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
                    If Not blnJobIsSentToMYOB.HasValue Then
                        scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = blnJobIsSentToMYOB
                    End If
                    If Not dtJobSentToMYOBDate.HasValue Then
                        scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = dtJobSentToMYOBDate
                    End If
                    If strJobAdditionalNote Is Nothing Then
                        scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = strJobAdditionalNote
                    End If
                    If Not blnJobIsProgress.HasValue Then
                        scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = blnJobIsProgress
                    End If
                    If Not blnJobIsPending.HasValue Then
                        scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = blnJobIsPending
                    End If
                    If Not blnJobIsSignOff.HasValue Then
                        scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = blnJobIsSignOff
                    End If
                    If strJobOrderNumber Is Nothing Then
                        scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = strJobOrderNumber
                    End If
                    If Not decJobQuotedPrice.HasValue Then
                        scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = DBNull.Value
                    Else
                        scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = decJobQuotedPrice
                    End If

                    ' No statement follows the insert on this connection, so the method is
                    ' finished once the row is written or the server rejects it.
                    scCommand.ExecuteNonQuery()
                End Using

                ' Close is explicit here even though the End Using just below would also close the
                ' connection on disposal.
                scConnection.Close()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException

            ' The abort passes through without the ApplicationException wrapper, as in every
            ' overload.
            Throw
        Catch exException As Exception

            ' The message text is identical in all four overloads, so it alone does not show which
            ' overload failed; the stack trace of the wrapped exception does.
            Throw New ApplicationException("clsDbiJob.Insert: Error inserting record to table ""iJob"": " & exException.Message, exException)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a job row on a connection the caller supplies and returns the generated JobID. The
    ''' connection must already be open, because this method neither opens nor closes it; a caller
    ''' can therefore run several inserts on one connection, and the connection stays open after the
    ''' call, whether it succeeds or fails.
    ''' </summary>
    Friend Shared Function Insert( _
            ByVal scConnection As SqlConnection, _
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
            ByVal blnJobIsSentToMYOB As Boolean?, _
            ByVal dtJobSentToMYOBDate As Date?, _
            ByVal strJobAdditionalNote As String, _
            ByVal blnJobIsProgress As Boolean?, _
            ByVal blnJobIsPending As Boolean?, _
            ByVal blnJobIsSignOff As Boolean?, _
            ByVal strJobOrderNumber As String, _
            ByVal decJobQuotedPrice As Decimal?) As Long
        Try
            ' The statement text matches the first overload exactly; only the way the connection
            ' is obtained differs.
            Dim strQuery As String = "" & _
                    "INSERT INTO [iJob] (" & _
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
                    "[JobQuotedPrice]" & _
                    ") VALUES (" & _
                    "@JobDescription, " & _
                    "@JobNo, " & _
                    "@JobStartDate, " & _
                    "@JobFinishDate, " & _
                    "@JobIsInactive, " & _
                    "@JobPercentageComplete, " & _
                    "@JobIsComplete, " & _
                    "@iEmployeeContactContactID, " & _
                    "@JobContact, " & _
                    "@JobSite, " & _
                    "@JobLocation, " & _
                    "@JobCustomerName, " & _
                    "@JobIsSentToMYOB, " & _
                    "@JobSentToMYOBDate, " & _
                    "@JobAdditionalNote, " & _
                    "@JobIsProgress, " & _
                    "@JobIsPending, " & _
                    "@JobIsSignOff, " & _
                    "@JobOrderNumber, " & _
                    "@JobQuotedPrice" & _
                    ")"

            ' The command is created on the caller's connection with no Transaction set, so it can
            ' run only while that connection has no pending local SqlTransaction; SqlClient
            ' rejects a command that leaves out the transaction its connection is in.
            Using scCommand As New SqlCommand(strQuery, scConnection)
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
                If Not blnJobIsSentToMYOB.HasValue Then
                    scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = blnJobIsSentToMYOB
                End If
                If Not dtJobSentToMYOBDate.HasValue Then
                    scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = dtJobSentToMYOBDate
                End If
                If strJobAdditionalNote Is Nothing Then
                    scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = strJobAdditionalNote
                End If
                If Not blnJobIsProgress.HasValue Then
                    scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = blnJobIsProgress
                End If
                If Not blnJobIsPending.HasValue Then
                    scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = blnJobIsPending
                End If
                If Not blnJobIsSignOff.HasValue Then
                    scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = blnJobIsSignOff
                End If
                If strJobOrderNumber Is Nothing Then
                    scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = strJobOrderNumber
                End If
                If Not decJobQuotedPrice.HasValue Then
                    scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = decJobQuotedPrice
                End If

                ' When scConnection is Nothing or closed, the failure appears here and not
                ' earlier, because creating the command and adding parameters do not contact the
                ' server.
                scCommand.ExecuteNonQuery()
            End Using

            Dim lngJobID As Long
            ' Because the connection belongs to the caller, @@Identity reflects whatever that
            ' session generated last; reading it here, straight after the insert and before
            ' control goes back to the caller, is what ties the value to this row.
            Using scCommand As New SqlCommand("SELECT @@Identity", scConnection)
                lngJobID = scCommand.ExecuteScalar()
            End Using

            ' The connection is left open on return, for the caller to reuse or close.
            Return lngJobID
        Catch exThreadAbort As System.Threading.ThreadAbortException

            Throw
        Catch exException As Exception

            ' Wrapping the error does not touch scConnection, so after a failure the caller still
            ' owns an open connection and remains responsible for closing it.
            Throw New ApplicationException("clsDbiJob.Insert: Error inserting record to table ""iJob"": " & exException.Message, exException)
        End Try
    End Function

    ''' <summary>
    ''' Inserts a job row with a caller-chosen JobID on an open connection the caller supplies, and
    ''' returns nothing. It combines the explicit-key column list with the borrowed-connection
    ''' handling, and of the four overloads it alone neither opens a connection nor reads a key
    ''' back.
    ''' </summary>
    Friend Shared Sub Insert( _
            ByVal scConnection As SqlConnection, _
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
            ByVal blnJobIsSentToMYOB As Boolean?, _
            ByVal dtJobSentToMYOBDate As Date?, _
            ByVal strJobAdditionalNote As String, _
            ByVal blnJobIsProgress As Boolean?, _
            ByVal blnJobIsPending As Boolean?, _
            ByVal blnJobIsSignOff As Boolean?, _
            ByVal strJobOrderNumber As String, _
            ByVal decJobQuotedPrice As Decimal?)
        Try
            ' As in the other explicit-key overload, JobID leads both lists, twenty-one columns
            ' against twenty-one placeholders in matching order.
            Dim strQuery As String = "" & _
                    "INSERT INTO [iJob] (" & _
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
                    "[JobQuotedPrice]" & _
                    ") VALUES (" & _
                    "@JobID, " & _
                    "@JobDescription, " & _
                    "@JobNo, " & _
                    "@JobStartDate, " & _
                    "@JobFinishDate, " & _
                    "@JobIsInactive, " & _
                    "@JobPercentageComplete, " & _
                    "@JobIsComplete, " & _
                    "@iEmployeeContactContactID, " & _
                    "@JobContact, " & _
                    "@JobSite, " & _
                    "@JobLocation, " & _
                    "@JobCustomerName, " & _
                    "@JobIsSentToMYOB, " & _
                    "@JobSentToMYOBDate, " & _
                    "@JobAdditionalNote, " & _
                    "@JobIsProgress, " & _
                    "@JobIsPending, " & _
                    "@JobIsSignOff, " & _
                    "@JobOrderNumber, " & _
                    "@JobQuotedPrice" & _
                    ")"

            ' As in the other borrowed-connection overload, the command carries no Transaction and
            ' is disposed at End Using, while scConnection stays open for the caller.
            Using scCommand As New SqlCommand(strQuery, scConnection)
                ' JobID is bound as BigInt from the caller's Long; the database alone decides
                ' whether that value is accepted.
                scCommand.Parameters.Add("@JobID", SqlDbType.BigInt).Value = lngJobID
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
                If Not blnJobIsSentToMYOB.HasValue Then
                    scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsSentToMYOB", SqlDbType.Bit).Value = blnJobIsSentToMYOB
                End If
                If Not dtJobSentToMYOBDate.HasValue Then
                    scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobSentToMYOBDate", SqlDbType.DateTime).Value = dtJobSentToMYOBDate
                End If
                If strJobAdditionalNote Is Nothing Then
                    scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobAdditionalNote", SqlDbType.NVarChar).Value = strJobAdditionalNote
                End If
                If Not blnJobIsProgress.HasValue Then
                    scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsProgress", SqlDbType.Bit).Value = blnJobIsProgress
                End If
                If Not blnJobIsPending.HasValue Then
                    scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsPending", SqlDbType.Bit).Value = blnJobIsPending
                End If
                If Not blnJobIsSignOff.HasValue Then
                    scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobIsSignOff", SqlDbType.Bit).Value = blnJobIsSignOff
                End If
                If strJobOrderNumber Is Nothing Then
                    scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobOrderNumber", SqlDbType.NVarChar).Value = strJobOrderNumber
                End If
                If Not decJobQuotedPrice.HasValue Then
                    scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = DBNull.Value
                Else
                    scCommand.Parameters.Add("@JobQuotedPrice", SqlDbType.Decimal).Value = decJobQuotedPrice
                End If

                ' This is the only statement this overload sends to the server; with no read-back
                ' after it, the method ends once the row is written.
                scCommand.ExecuteNonQuery()
            End Using
        Catch exThreadAbort As System.Threading.ThreadAbortException

            ' A thread abort is rethrown unwrapped here too, ahead of the general catch.
            Throw
        Catch exException As Exception

            ' As in the other borrowed-connection overload, the caller's connection stays open
            ' after this wrapped error is thrown, and the caller must close it.
            Throw New ApplicationException("clsDbiJob.Insert: Error inserting record to table ""iJob"": " & exException.Message, exException)
        End Try
    End Sub

End Class
