' Reads rows of the iJob table into a typed clsDtiJob table or a clsDsiJob set. The filtered
' variants build the WHERE clause from the SqlParameters passed in: each parameter's name, minus
' its '@', becomes the column tested, and the conditions are joined with AND. The Like variants
' test string values with LIKE and all other values with "=". The sorted variants pass the
' caller's sort text through BuildJobOrderByClause, which accepts only columns listed in
' astrJobSortColumns plus an optional ASC or DESC. Each query method opens its own connection from
' ApplicationVariables.gConnectionString and rewraps every failure except a thread abort as an
' ApplicationException.
Option Explicit On
Option Strict On

Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiJob
#Region "Retrieve Methods"
    ' SORTED GetDataTable(s)

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiJob
        Try
            ' Conditions are gathered one per parameter and later joined with AND, so a row comes
            ' back only if it satisfies every supplied parameter.
            Dim lstConditions As New List(Of String)
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            ' The parameter name doubles as the column name: a parameter "@JobNo" with value
            ' "J100" yields "[JobNo] = @JobNo". An empty ParamArray adds no condition, so all rows
            ' come back, sorted.
            For Each sp As SqlParameter In aspParams
                ' The check runs before any SQL is sent. The exception it raises is caught by the
                ' outer Catch and rewrapped, so callers receive an ApplicationException whose
                ' inner exception is this one.
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    ' Trim removes every leading and trailing '@', and the remaining text goes
                    ' between brackets without further checks. Only the value travels as a bound
                    ' parameter, so the name must be an iJob column or the query fails when it
                    ' runs.
                    lstConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If lstConditions.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)
            End If

            ' The sort text is never appended raw. BuildJobOrderByClause throws for Nothing, empty
            ' or unknown terms, and the outer Catch rewraps that throw.
            strSQL &= " ORDER BY " & BuildJobOrderByClause(strOrderBy)

            ' The nested Using blocks dispose the adapter, command and connection on every exit,
            ' including when Fill throws.
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' Parameters are attached only after the SQL text is final. A SqlParameter
                    ' already held by another command's collection is rejected here, so callers
                    ' should build new parameter objects for each call.
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        Dim dtiJob As New clsDtiJob
                        ' Because the connection is already open, Fill leaves it open and only
                        ' adds the result rows to the new typed table. A query with no matches
                        ' returns an empty table, not Nothing.
                        adp.Fill(dtiJob)
                        cnn.Close()
                        Return dtiJob
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so it is not hidden inside an
            ' ApplicationException like other failures.
            Throw
        Catch ex As Exception
            ' Every other failure, including the name and sort validation above, is wrapped here.
            ' The original exception is kept as InnerException and its message is appended.
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
        End Try
    End Function

    ' LIKE GetDataTable(s)

    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlParameter) As clsDtiJob
        Try
            Dim lstConditions As New List(Of String)
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            ' Names map to columns exactly as in GetDataTableSort, but the operator depends on the
            ' runtime type of each value.
            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    ' Only a .NET String value selects LIKE, so wildcards must come from the value
                    ' itself: "@JobCustomerName" with "Smi%" matches names beginning "Smi", while
                    ' a value with no wildcard characters matches only that text. Numbers, dates,
                    ' booleans and DBNull keep "=".
                    If (TypeOf sp.Value Is String) Then
                        lstConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                    Else
                        lstConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                    End If
                End If
            Next

            ' With no parameters there is no WHERE and no ORDER BY, so the whole table comes back
            ' in whatever order the server returns it.
            If lstConditions.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)
            End If

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' The same rule applies as in the other filtered lookups: a SqlParameter can
                    ' belong to only one command's collection at a time.
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        Dim dtiJob As New clsDtiJob
                        adp.Fill(dtiJob)
                        cnn.Close()
                        Return dtiJob
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Combines the LIKE/equality filtering of GetDataTableLike with the validated ORDER BY of
    ''' GetDataTableSort. strOrderBy comes first because a ParamArray must be the last parameter.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDtiJob
        Try
            Dim lstConditions As New List(Of String)
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    ' String values use LIKE and all others use "=", as in GetDataTableLike.
                    If (TypeOf sp.Value Is String) Then
                        lstConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                    Else
                        lstConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                    End If
                End If
            Next

            If lstConditions.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)
            End If

            ' The sort clause follows the WHERE clause, as SQL requires. A bad sort term throws
            ' here, before the connection is opened.
            strSQL &= " ORDER BY " & BuildJobOrderByClause(strOrderBy)

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        Dim dtiJob As New clsDtiJob
                        adp.Fill(dtiJob)
                        cnn.Close()
                        Return dtiJob
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
        End Try
    End Function

    ' LIMITED GetDataTable

    Friend Shared Function GetDataTable(ByVal lngJobID As Int64) As clsDtiJob
        Try
            ' The SQL is fixed text with one placeholder, so there is no name check and no sort,
            ' and the ID is always bound as a parameter.
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob] WHERE [JobID] = @JobID"
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' AddWithValue infers the SQL type from the Int64 argument. An ID with no
                    ' matching row returns an empty table rather than an error.
                    cmd.Parameters.AddWithValue("@JobID", lngJobID)
                    Using adp As New SqlDataAdapter(cmd)
                        Dim dtiJob As New clsDtiJob
                        adp.Fill(dtiJob)
                        cnn.Close()
                        Return dtiJob
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
        End Try
    End Function

    ' LIMITED SORTED GetDataTable

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngJobID As Int64) As clsDtiJob
        Try
            ' The sort is validated and appended while the string is built, so a bad sort never
            ' reaches the database. A call such as GetDataTableSort("JobNo", 5L) binds to this
            ' overload because a Long is not a SqlParameter, while SqlParameter arguments bind to
            ' the ParamArray version.
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob] WHERE [JobID] = @JobID ORDER BY " & BuildJobOrderByClause(strOrderBy)
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' The single ID is bound exactly as in GetDataTable; only the added ORDER BY
                    ' differs.
                    cmd.Parameters.AddWithValue("@JobID", lngJobID)
                    Using adp As New SqlDataAdapter(cmd)
                        Dim dtiJob As New clsDtiJob
                        adp.Fill(dtiJob)
                        cnn.Close()
                        Return dtiJob
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
        End Try
    End Function

    ' GetDataSet(s)

    Friend Shared Function GetDataSet() As clsDsiJob
        Try
            ' There is no WHERE and no ORDER BY, so every row of iJob comes back in whatever order
            ' the server returns it.
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    Using adp As New SqlDataAdapter(cmd)
                        Dim dsiJob As New clsDsiJob
                        ' The named Fill puts the rows into the set's table called "iJob",
                        ' creating that table if the set has none by that name, so callers read
                        ' the result through that name.
                        adp.Fill(dsiJob, "iJob")
                        cnn.Close()
                        Return dsiJob
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Reads the whole table with only the validated ORDER BY. A call with just a sort string binds
    ''' here rather than to the ParamArray overload further down.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiJob
        Try
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob] ORDER BY " & BuildJobOrderByClause(strOrderBy)
            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    Using adp As New SqlDataAdapter(cmd)
                        Dim dsiJob As New clsDsiJob
                        ' Rows land in the "iJob" table of the new set, as in GetDataSet.
                        adp.Fill(dsiJob, "iJob")
                        cnn.Close()
                        Return dsiJob
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' A call with no arguments binds to the parameterless GetDataSet above, not to this overload;
    ''' both then return every row.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJob
        Try
            Dim lstConditions As New List(Of String)
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    ' Every condition uses equality, even for string values; LIKE matching is only
                    ' in GetDataSetLike and GetDataSetLikeSort.
                    lstConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If lstConditions.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)
            End If

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    ' Parameters are added after the SQL text is complete, so each placeholder
                    ' written above has a bound value.
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        Dim dsiJob As New clsDsiJob
                        adp.Fill(dsiJob, "iJob")
                        cnn.Close()
                        Return dsiJob
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Filters exactly like the unsorted ParamArray GetDataSet, then appends the validated ORDER
    ''' BY. With no SqlParameter arguments, the call binds to the single-string overload instead.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJob
        Try
            Dim lstConditions As New List(Of String)
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    lstConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                End If
            Next

            If lstConditions.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)
            End If

            ' The sort is validated here, after the WHERE clause is built and before the
            ' connection opens.
            strSQL &= " ORDER BY " & BuildJobOrderByClause(strOrderBy)

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        Dim dsiJob As New clsDsiJob
                        adp.Fill(dsiJob, "iJob")
                        cnn.Close()
                        Return dsiJob
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
        End Try
    End Function

    ' LIKE GetDataSet(s)

    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiJob
        Try
            Dim lstConditions As New List(Of String)
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    ' The string-to-LIKE switch is the same as in GetDataTableLike; only the
                    ' container differs, a set filled under "iJob" instead of a bare typed table.
                    If (TypeOf sp.Value Is String) Then
                        lstConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                    Else
                        lstConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                    End If
                End If
            Next

            If lstConditions.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)
            End If

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        Dim dsiJob As New clsDsiJob
                        ' An empty result still yields a set holding an "iJob" table with no rows.
                        adp.Fill(dsiJob, "iJob")
                        cnn.Close()
                        Return dsiJob
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Dataset counterpart of GetDataTableLikeSort: LIKE for string values, "=" for all others,
    ''' then the validated sort.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlParameter) As clsDsiJob
        Try
            Dim lstConditions As New List(Of String)
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            For Each sp As SqlParameter In aspParams
                If Not sp.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & sp.ParameterName)
                Else
                    If (TypeOf sp.Value Is String) Then
                        lstConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] LIKE " & sp.ParameterName)
                    Else
                        lstConditions.Add("[" & sp.ParameterName.Trim("@"c) & "] = " & sp.ParameterName)
                    End If
                End If
            Next

            If lstConditions.Count > 0 Then
                strSQL &= " WHERE " & String.Join(" AND ", lstConditions.ToArray)
            End If

            ' The ORDER BY is added only after all LIKE and equality conditions, so an invalid
            ' sort throws before any database work.
            strSQL &= " ORDER BY " & BuildJobOrderByClause(strOrderBy)

            Using cnn As New SqlConnection(ApplicationVariables.gConnectionString)
                cnn.Open()
                Using cmd As New SqlCommand(strSQL, cnn)
                    cmd.Parameters.AddRange(aspParams)
                    Using adp As New SqlDataAdapter(cmd)
                        Dim dsiJob As New clsDsiJob
                        adp.Fill(dsiJob, "iJob")
                        cnn.Close()
                        Return dsiJob
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Whitelist for sort terms, listing the same columns in the same order as the SELECT lists.
    ''' The matched entry, not the caller's text, goes into the SQL, so "jobno" is written as
    ''' "[JobNo]". A column added to the SELECT must also be added here to become sortable.
    ''' </summary>
    Private Shared ReadOnly astrJobSortColumns() As String = {"JobID", "JobDescription", "JobNo", "JobStartDate", "JobFinishDate", "JobIsInactive", "JobPercentageComplete", "JobIsComplete", "iEmployeeContactContactID", "JobContact", "JobSite", "JobLocation", "JobCustomerName", "JobIsSentToMYOB", "JobSentToMYOBDate", "JobAdditionalNote", "JobIsProgress", "JobIsPending", "JobIsSignOff", "JobOrderNumber", "JobQuotedPrice"}

    ''' <summary>
    ''' Turns a comma-separated sort string into a bracketed ORDER BY list. It throws
    ''' ApplicationException for any term it cannot match, and its output holds only names from the
    ''' whitelist and the words ASC or DESC.
    ''' </summary>
    Private Shared Function BuildJobOrderByClause(ByVal strOrderBy As String) As String
        ' Nothing is rejected at once. An empty string passes this check but splits into one empty
        ' term and then fails the token-count test below.
        If strOrderBy Is Nothing Then
            Throw New ApplicationException("Sort expression missing.")
        End If
        Dim lstTerms As New List(Of String)
        ' Commas separate terms: "JobNo DESC, JobID" gives "JobNo DESC" and " JobID". A trailing
        ' comma leaves an empty term, which is rejected.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces, tabs and line breaks with empty entries removed lets extra
            ' whitespace pass: " JobID" becomes the single token "JobID".
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            ' A term must be a column alone or a column plus one direction; "JobNo DESC NULLS" has
            ' three tokens and is rejected.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
            End If
            Dim strColumn As String = astrParts(0)
            ' One pair of surrounding brackets is stripped so "[JobNo]" matches. "[]" is too short
            ' to strip and then fails the lookup as an unknown column.
            If strColumn.Length > 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            ' The lookup is ordinal and case-insensitive. Array.Find returns Nothing when no entry
            ' matches.
            Dim strMatch As String = Array.Find(astrJobSortColumns, Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then
                ' The error reports the token as the caller wrote it, brackets included.
                Throw New ApplicationException("Invalid sort column: " & astrParts(0))
            End If
            Dim strSortTerm As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' The direction is accepted in any case and written in upper case: "desc" becomes
                ' "DESC". A term with no direction gets none, so the server's default ascending
                ' order applies.
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    strSortTerm &= " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort direction: " & astrParts(1))
                End If
            End If
            lstTerms.Add(strSortTerm)
        Next
        ' Example: "jobno desc, [JobID]" returns "[JobNo] DESC, [JobID]".
        Return String.Join(", ", lstTerms.ToArray)
    End Function

#Region "Timestamp Retrieval Functions"

#End Region
#End Region

End Class
