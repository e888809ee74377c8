' Reads rows of the iJob table through a SqlConnection and SqlTransaction supplied by the caller,
' and returns them as a new clsDtiJob or clsDsiJob. Every query method starts from the same fixed
' SELECT column list. It then narrows the rows either by one JobID or by a WHERE clause built from
' the names of the SqlParameter objects passed in; each name serves as both a column name and a
' bound placeholder. Methods ending in Sort append an ORDER BY clause once ValidateJobOrderBy has
' checked its characters. Each query runs in its own SqlCommand and SqlDataAdapter, and any
' failure other than a thread abort is rethrown as an ApplicationException that wraps the
' original.
Imports System.Data.SqlClient
Imports System.Data.SqlClient.SqlDataAdapter
Imports System.Data.SqlClient.SqlCommand
Imports System.Data.SqlClient.SqlParameter
Imports System.Data.SqlClient.SqlDataReader
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiJob

#Region "Get a DataTable"

    ''' <summary>
    ''' Returns iJob rows that meet one condition per parameter, joined with AND. A string value
    ''' becomes a LIKE test and any other value an equality test. The column name is the parameter
    ''' name without its '@', so each name must match an iJob column. With no parameters there is no
    ''' WHERE clause and every row is returned.
    ''' </summary>
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction, _
   ByVal ParamArray aspParams() As SqlParameter) As clsDtiJob
        ' The ThreadAbortException clause comes before the general one so an abort is rethrown
        ' unchanged. Any other exception is wrapped in a new ApplicationException whose
        ' InnerException holds the original. This includes the ApplicationException thrown below
        ' for a bad parameter name.
        Try
            ' Holds one condition string per parameter, in argument order, for joining with " AND
            ' " below.
            Dim strWhere As New List(Of String)

            ' The WHERE and ORDER BY text is appended to this base string, so it must keep ending
            ' at the table name.
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            ' Example: @JobNo with value "J10%" and @JobIsComplete with value True produce " WHERE
            ' [JobNo] LIKE @JobNo AND [JobIsComplete] = @JobIsComplete".
            For Each spParam As SqlParameter In aspParams
                ' The same name is both the bound placeholder and, without its '@', the column
                ' name, so the prefix is needed for the two to line up.
                If Not spParam.ParameterName.StartsWith("@") Then
                    ' A name without the prefix stops the whole call before any SQL is sent, even
                    ' if other parameters are valid.
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Only a String value selects LIKE. The caller puts any % or _ wildcards in
                    ' the value itself, and a value without them matches only that text. Nothing,
                    ' DBNull and every non-string type take the "=" branch.
                    If TypeOf spParam.Value Is String Then
                        ' Trim removes '@' from both ends of the name, so "@JobNo" gives "[JobNo]
                        ' LIKE @JobNo".
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        ' Booleans, numbers and dates are compared for exact equality against the
                        ' column.
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next

            ' See if the WHERE criteria exists
            If strWhere.Count > 0 Then
                ' Build the WHERE string
                strSQL += " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' Open Command
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' These parameter objects supply the values for the placeholders written into the
                ' WHERE clause. A SqlParameter can sit in only one command's collection at a time,
                ' so each call needs parameter objects that were not already added elsewhere.
                scCommand.Parameters.AddRange(aspParams)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dti As New clsDtiJob
                    ' Fill runs the query inside stTransaction, which must belong to scConnection
                    ' and must be given whenever that connection has an open transaction. The
                    ' result rows are loaded into the new table.
                    daAdapter.Fill(dti)
                    ' When no rows match, an empty table is returned rather than Nothing.
                    Return dti
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same filtering as GetDataTableLike, with the rows sorted by strOrderBy. That text
    ''' is inserted into the SQL literally, not bound as a parameter, which is why it is validated
    ''' first.
    ''' </summary>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
ByVal scConnection As SqlConnection, _
   ByVal stTransaction As SqlTransaction, _
   ByVal ParamArray aspParams() As SqlParameter) As clsDtiJob
        Try
            ' Built exactly as in GetDataTableLike: one condition per parameter, joined with AND.
            Dim strWhere As New List(Of String)

            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' A String value gives LIKE and any other value gives "=", as in the unsorted
                    ' version.
                    If TypeOf spParam.Value Is String Then
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next

            ' See if the WHERE criteria exists
            If strWhere.Count > 0 Then
                ' Build the WHERE string
                strSQL += " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' Add the order by string
            ValidateJobOrderBy(strOrderBy)
            ' ORDER BY is appended after the WHERE clause, as SQL requires. For example, "[JobNo]
            ' DESC" gives "... WHERE [JobNo] LIKE @JobNo ORDER BY [JobNo] DESC".
            strSQL += " ORDER BY " & strOrderBy

            ' Open Command
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Parameters are added only after the SQL text is final; their names must match
                ' the placeholders in the WHERE clause.
                scCommand.Parameters.AddRange(aspParams)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dti As New clsDtiJob
                    ' The server returns the rows already in ORDER BY order, and Fill keeps that
                    ' order in the table.
                    daAdapter.Fill(dti)
                    Return dti
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the iJob rows whose JobID equals lngJobID as a new clsDtiJob. If no row matches, the
    ''' table is empty.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
 ByVal stTransaction As SqlTransaction, _
 ByVal lngJobID As Long) _
    As clsDtiJob
        Try
            ' Open Command
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob] WHERE [JobID] = @JobID"
            ' Unlike the parameter-array overloads, the SQL here is fixed apart from the bound
            ' JobID value.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers BigInt from the Long argument and fills the @JobID
                ' placeholder in the fixed text.
                scCommand.Parameters.AddWithValue("@JobID", lngJobID)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dti As New clsDtiJob
                    ' Fill loads the result rows into the new table; the transaction rules
                    ' described for GetDataTableLike apply here too.
                    daAdapter.Fill(dti)
                    Return dti
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same single-JobID query as GetDataTable with an ORDER BY added.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
 ByVal stTransaction As SqlTransaction, _
 ByVal lngJobID As Long) _
    As clsDtiJob
        ' Validation runs inside the Try, so a rejected sort text reaches the caller wrapped in
        ' the outer ApplicationException, and no command is created.
        Try
            ' Open Command
            ValidateJobOrderBy(strOrderBy)
            ' The sort text follows the WHERE clause directly, e.g. "... WHERE [JobID] = @JobID
            ' ORDER BY JobNo".
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob] WHERE [JobID] = @JobID" & " ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue("@JobID", lngJobID)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dti As New clsDtiJob
                    daAdapter.Fill(dti)
                    Return dti
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function

#End Region

#Region "Get a DataSet"

    ''' <summary>
    ''' Returns every iJob row, with no filter, in a new clsDsiJob.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
       ByVal stTransaction As SqlTransaction) _
            As clsDsiJob
        Try
            ' Open Command
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"
            ' No parameters are added because this query has no placeholders.
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dsi As New clsDsiJob
                    ' Fill(DataSet, String) loads the rows into the table named "iJob", and
                    ' creates that table if the set has none by that name. Callers read the result
                    ' through that name.
                    daAdapter.Fill(dsi, "iJob")
                    Return dsi
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Unfiltered query like GetDataSet(scConnection, stTransaction), sorted by the validated
    ''' strOrderBy text.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
           ByVal stTransaction As SqlTransaction) _
                As clsDsiJob
        Try
            ' Open Command
            ValidateJobOrderBy(strOrderBy)
            ' With no WHERE clause, ORDER BY follows the table name directly.
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]" & " ORDER BY " & strOrderBy
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dsi As New clsDsiJob
                    ' Rows are added to the "iJob" table in the sorted order the server returns.
                    daAdapter.Fill(dsi, "iJob")
                    Return dsi
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Unlike the Like variants, this overload makes every parameter an equality test, string
    ''' values included. A value such as "J10%" therefore matches only that literal text.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDsiJob
        Try
            Dim strWhere As New List(Of String)

            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            ' Each name must carry the '@' prefix; the value's type has no effect on the condition
            ' built here.
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Example: @JobNo with value "J10" gives "[JobNo] = @JobNo".
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' See if the WHERE criteria exists
            If strWhere.Count > 0 Then
                ' Build the WHERE string
                strSQL += " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' Open Command
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' Bound values fill the "=" placeholders; a parameter object already in another
                ' command's collection cannot be added here.
                scCommand.Parameters.AddRange(aspParams)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dsi As New clsDsiJob
                    ' Results go into the "iJob" table of the new set; an empty table means
                    ' nothing matched.
                    daAdapter.Fill(dsi, "iJob")
                    Return dsi
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Equality filter as in the GetDataSet parameter-array overload, plus validated sorting.
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDsiJob
        Try
            Dim strWhere As New List(Of String)

            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    ' Every parameter gives "=", whatever the type of its value.
                    strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' See if the WHERE criteria exists
            If strWhere.Count > 0 Then
                ' Build the WHERE string
                strSQL += " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' Add the order by string
            ValidateJobOrderBy(strOrderBy)
            ' The sort text is appended after the WHERE clause, or after the table name when no
            ' parameters were passed.
            strSQL += " ORDER BY " & strOrderBy

            ' Open Command
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dsi As New clsDsiJob
                    daAdapter.Fill(dsi, "iJob")
                    Return dsi
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Same LIKE-or-equality filter as GetDataTableLike, but the rows go into the "iJob" table of a
    ''' new clsDsiJob.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
     ByVal stTransaction As SqlTransaction, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDsiJob
        Try
            Dim strWhere As New List(Of String)

            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf spParam.Value Is String Then
                        ' String values are treated as LIKE patterns, so the caller controls any
                        ' wildcards.
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next

            ' See if the WHERE criteria exists
            If strWhere.Count > 0 Then
                ' Build the WHERE string
                strSQL += " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' Open Command
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dsi As New clsDsiJob
                    ' Matching rows fill the "iJob" table; a call with no parameters loads every
                    ' row.
                    daAdapter.Fill(dsi, "iJob")
                    Return dsi
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Dataset form of GetDataTableLikeSort: LIKE for string values, "=" otherwise, then ORDER BY.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
         ByVal stTransaction As SqlTransaction, _
         ByVal ParamArray aspParams() As SqlParameter) As clsDsiJob
        Try
            Dim strWhere As New List(Of String)

            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                Else
                    If TypeOf spParam.Value Is String Then
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                    Else
                        strWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                    End If
                End If
            Next

            ' See if the WHERE criteria exists
            If strWhere.Count > 0 Then
                ' Build the WHERE string
                strSQL += " WHERE " & Join(strWhere.ToArray, " AND ")
            End If

            ' Add the order by string
            ValidateJobOrderBy(strOrderBy)
            ' The ORDER BY clause is added last, after ValidateJobOrderBy has accepted the text.
            strSQL += " ORDER BY " & strOrderBy

            ' Open Command
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dsi As New clsDsiJob
                    daAdapter.Fill(dsi, "iJob")
                    Return dsi
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function


    ''' <summary>
    ''' Single-JobID filter that returns a clsDsiJob whose "iJob" table holds the matching rows, and
    ''' is empty if none match.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
 ByVal stTransaction As SqlTransaction, _
 ByVal lngJobID As Long) _
    As clsDsiJob
        Try
            ' Open Command
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob] WHERE [JobID] = @JobID"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The Long argument is bound as BigInt to @JobID.
                scCommand.Parameters.AddWithValue("@JobID", lngJobID)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dsi As New clsDsiJob
                    daAdapter.Fill(dsi, "iJob")
                    Return dsi
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same SQL as GetDataSet(scConnection, stTransaction, lngJobID) and returns the same
    ''' result type; only the method name in the error message differs.
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
  ByVal stTransaction As SqlTransaction, _
  ByVal lngJobID As Long) _
    As clsDsiJob
        Try
            ' Open Command
            Dim strSQL As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob] WHERE [JobID] = @JobID"
            Using scCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' JobID is bound as a parameter, so no validation step is needed here.
                scCommand.Parameters.AddWithValue("@JobID", lngJobID)
                ' Open Adapter
                Using daAdapter As New SqlDataAdapter(scCommand)
                    ' Create table and fill
                    Dim dsi As New clsDsiJob
                    ' The caller reads the result from the "iJob" table of the returned set.
                    daAdapter.Fill(dsi, "iJob")
                    Return dsi
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            ' Must let this one go
            Throw
        Catch ex As Exception
            ' Catch the exception to add more information
            Throw New ApplicationException("clsDbiJob.GetRecord: Error retrieving data from table ""iJob"": " & _
          ex.Message, ex)
        End Try
    End Function

#End Region

    ' Only column names, brackets, dots, commas and spaces may appear in an ORDER BY clause
    Private Shared Sub ValidateJobOrderBy(ByVal strOrderBy As String)
        ' The pattern is anchored with ^ and $, so the whole string may hold only word characters
        ' (letters, digits, underscore), whitespace, square brackets, commas and dots. For
        ' example, "[JobNo] DESC, JobID" passes, while "JobNo-1" fails on the '-'. A value of
        ' Nothing skips the check.
        If strOrderBy IsNot Nothing AndAlso Not Regex.IsMatch(strOrderBy, "^[\w\s\[\],\.]*$") Then
            ' The query method that called this catches the exception and rethrows it as the
            ' InnerException of its own ApplicationException.
            Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        End If
    End Sub

End Class
