Option Strict On
Option Explicit On

Imports System.IO
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiJob

#Region "Methods"

#Region "GetDataTable Method"

#Region "Meta Data"

  ' summary>
  ' Returns a DataTable filled with the database rows of the iJob table.
  ' < /summary>
  ' < remarks>
  ' The iJob table is filled with the rows resulting from the following select statement: "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]".
  ' < /remarks>
  ' < param name = "scConnection" > An active SqlConnection object, typically created through clsSqlConnectionFactory.Create.< /param>
  ' < returns> A DataTable filled with the database rows of the iJob table.< /returns>

#End Region

  ''' <summary>
  ''' Returns the job rows matching every given parameter by equality, ordered by strOrderBy.
  ''' strOrderBy is placed into the SQL text as written, so it must be a valid ORDER BY list such as
  ''' "[JobNo] DESC". An empty value leaves a bare ORDER BY, the query fails, and the failure is
  ''' wrapped below.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbiJob.clsDtiJob
    Try
      ' Sets up a list to hold parameter info
      Dim alWhere As List(Of String) = New List(Of String)()

      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

      ' Loops through the provided parameters and builds the where clause
      For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
        ' A parameter name must start with '@' because the name without the '@' is used as the
        ' column to filter on. For example, a parameter "@JobNo" produces the condition "[JobNo] =
        ' @JobNo", so the name has to match a column of iJob exactly.
        If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        ' Trim removes every '@' from both ends of the name, not just the leading one. The same
        ' parameter name therefore appears twice in the text: once bracketed as the column and
        ' once as the placeholder for the value.
        alWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
      Next spParam

      ' Appends the where clause if necessary
      If alWhere.Count > 0 Then
        ' Conditions are joined with AND, so every parameter must match. For example, "@JobNo" and
        ' "@JobSite" give " WHERE [JobNo] = @JobNo AND [JobSite] = @JobSite". With no parameters
        ' there is no WHERE clause and the whole table is returned.
        strSql += " WHERE " + Join(alWhere.ToArray, " AND ")
      End If

      ' Appends the order by, typically to put the data 
      ' in a more readable format, may slow down query
      strSql += " ORDER BY " + strOrderBy

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        ' These are the caller's own parameter objects, not copies. AddRange throws if one of them
        ' already belongs to another command's parameter collection, so each call needs parameters
        ' that are not attached to another command.
        cmdSelect.Parameters.AddRange(aspParams)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dtResult with the rows resulting from the execution of the SQL SELECT statement
          Dim dtResult As clsDbiJob.clsDtiJob = New clsDbiJob.clsDtiJob()
          ' Fill opens the connection if it is closed and closes it again afterwards. If the
          ' connection is already open, Fill leaves it open, so the caller keeps control of its
          ' lifetime.
          daAdapter.Fill(dtResult)
          Return dtResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      ' Any failure, including a bad parameter name or ORDER BY text, is rethrown as an
      ' ApplicationException. The original exception is kept as the inner exception, so its
      ' details are not lost.
      Throw New System.ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns the job rows matching every given parameter, using a pattern match for string values
  ''' and equality for all others. No ORDER BY is added, so the row order is whatever the server
  ''' returns.
  ''' </summary>
  Friend Shared Function GetDataTableLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbiJob.clsDtiJob
    Try
      ' Sets up a list to hold parameter info
      Dim alWhere As List(Of String) = New List(Of String)()

      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

      ' Loops through the provided parameters and builds the where clause
      For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        ' Only String values are compared with LIKE, so % and _ inside the value act as wildcards.
        ' For example, "%Smith%" for "@JobCustomerName" matches any customer name containing
        ' Smith. Values of every other type, including DBNull, are compared with =, and under the
        ' default ANSI_NULLS setting "= NULL" matches no rows.
        If TypeOf spParam.Value Is String Then
          alWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
        Else
          alWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
        End If
      Next spParam

      ' Appends the where clause if necessary
      If alWhere.Count > 0 Then
        strSql += " WHERE " + Join(alWhere.ToArray, " AND ")
      End If

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        cmdSelect.Parameters.AddRange(aspParams)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dtResult with the rows resulting from the execution of the SQL SELECT statement
          Dim dtResult As clsDbiJob.clsDtiJob = New clsDbiJob.clsDtiJob()
          daAdapter.Fill(dtResult)
          Return dtResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      Throw New System.ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Works like GetDataTableLike, but appends strOrderBy as written after the WHERE clause. It has
  ''' the same need for a valid, non-empty ORDER BY list.
  ''' </summary>
  Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDbiJob.clsDtiJob
    Try
      ' Sets up a list to hold parameter info
      Dim alWhere As List(Of String) = New List(Of String)()

      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

      ' Loops through the provided parameters and builds the where clause
      For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        ' The choice between LIKE and = depends on the runtime type of Value, not on SqlDbType. A
        ' number passed as a string is therefore matched as a pattern.
        If TypeOf spParam.Value Is String Then
          alWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
        Else
          alWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
        End If
      Next spParam

      ' Appends the where clause if necessary
      If alWhere.Count > 0 Then
        strSql += " WHERE " + Join(alWhere.ToArray, " AND ")
      End If

      ' Appends the order by, typically to put the data 
      ' in a more readable format, may slow down query
      strSql += " ORDER BY " + strOrderBy

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        cmdSelect.Parameters.AddRange(aspParams)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dtResult with the rows resulting from the execution of the SQL SELECT statement
          Dim dtResult As clsDbiJob.clsDtiJob = New clsDbiJob.clsDtiJob()
          daAdapter.Fill(dtResult)
          Return dtResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      Throw New System.ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns the rows whose JobID equals lngJobID. The table is empty when no job has that ID, and
  ''' the method does not throw in that case.
  ''' </summary>
  Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngJobID As Int64) As clsDbiJob.clsDtiJob
    Try
      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]" _
            + " WHERE [JobID] = @JobID"

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        ' AddWithValue infers the SQL type from the Int64 value, so @JobID is sent as bigint.
        cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dtResult with the rows resulting from the execution of the SQL SELECT statement
          Dim dtResult As clsDbiJob.clsDtiJob = New clsDbiJob.clsDtiJob()
          daAdapter.Fill(dtResult)
          Return dtResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      Throw New System.ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Same lookup by JobID as GetDataTable, with strOrderBy appended as written. It must still be a
  ''' valid ORDER BY list even though the result is filtered to a single JobID.
  ''' </summary>
  Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngJobID As Int64) As clsDbiJob.clsDtiJob
    Try
      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]" _
            + " WHERE [JobID] = @JobID" _
            + " ORDER BY " + strOrderBy

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dtResult with the rows resulting from the execution of the SQL SELECT statement
          Dim dtResult As clsDbiJob.clsDtiJob = New clsDbiJob.clsDtiJob()
          daAdapter.Fill(dtResult)
          Return dtResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      Throw New System.ApplicationException("clsDbiJob.GetDataTable: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#Region "GetDataSet Method"

#Region "Meta Data"

  ' summary>
  ' Returns a DataSet filled with the database rows of the iJob table.
  ' < /summary>
  ' < remarks>
  ' The iJob table is filled with the rows resulting from the following select statement: "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], [JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], [JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], [JobOrderNumber], [JobQuotedPrice] FROM [iJob]".
  ' < /remarks>
  ' < param name = "scConnection" > An active SqlConnection object, typically created through clsSqlConnectionFactory.Create.< /param>
  ' < returns> A DataSet filled with the database rows of the iJob table.< /returns>

#End Region

  ''' <summary>
  ''' Returns every job row in the data set's "iJob" table, with no filter and no order.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDsiJob
    Try
      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dsResult with the row resulting from the execution of the SQL SELECT statement
          Dim dsResult As clsDsiJob = New clsDsiJob()
          ' Passing "iJob" makes Fill load the rows into the data set's table of that name. If the
          ' data set defines no such table, Fill creates one. Callers read the result through that
          ' table name.
          daAdapter.Fill(dsResult, "iJob")
          Return dsResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      Throw New System.ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Same as GetDataSet without parameters, with strOrderBy appended as written. It must be a
  ''' valid, non-empty ORDER BY list.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection) As clsDsiJob
    Try
      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]" _
            + " ORDER BY " + strOrderBy

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dsResult with the row resulting from the execution of the SQL SELECT statement
          Dim dsResult As clsDsiJob = New clsDsiJob()
          daAdapter.Fill(dsResult, "iJob")
          Return dsResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      Throw New System.ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns the job rows matching every given parameter by equality. Each parameter name, without
  ''' its '@', must be a column of iJob. No parameters returns the whole table.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiJob
    Try
      ' Sets up a list to hold parameter info
      Dim alWhere As List(Of String) = New List(Of String)()

      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

      ' Loops through the provided parameters and builds the where clause
      For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        ' Every value is compared with =, even strings, so wildcard characters in a string are
        ' matched literally here.
        alWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
      Next spParam

      ' Appends the where clause if necessary
      If alWhere.Count > 0 Then
        strSql += " WHERE " + Join(alWhere.ToArray, " AND ")
      End If

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        cmdSelect.Parameters.AddRange(aspParams)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dsResult with the row resulting from the execution of the SQL SELECT statement
          Dim dsResult As clsDsiJob = New clsDsiJob()
          daAdapter.Fill(dsResult, "iJob")
          Return dsResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      Throw New System.ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Same filtering as the parameter overload of GetDataSet, with strOrderBy appended as written
  ''' after the WHERE clause.
  ''' </summary>
  Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiJob
    Try
      ' Sets up a list to hold parameter info
      Dim alWhere As List(Of String) = New List(Of String)()

      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

      ' Loops through the provided parameters and builds the where clause
      For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        alWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
      Next spParam

      ' Appends the where clause if necessary
      If alWhere.Count > 0 Then
        strSql += " WHERE " + Join(alWhere.ToArray, " AND ")
      End If

      ' Appends the order by, typically to put the data 
      ' in a more readable format, may slow down query
      strSql += " ORDER BY " + strOrderBy

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        cmdSelect.Parameters.AddRange(aspParams)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dsResult with the row resulting from the execution of the SQL SELECT statement
          Dim dsResult As clsDsiJob = New clsDsiJob()
          daAdapter.Fill(dsResult, "iJob")
          Return dsResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      Throw New System.ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns the job rows matching every given parameter. String values are compared with LIKE and
  ''' all other values with =.
  ''' </summary>
  Friend Shared Function GetDataSetLike(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiJob
    Try
      ' Sets up a list to hold parameter info
      Dim alWhere As List(Of String) = New List(Of String)()

      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

      ' Loops through the provided parameters and builds the where clause
      For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        ' Only String values get LIKE. A string with no wildcard characters still matches the same
        ' rows as =, apart from trailing-space handling.
        If TypeOf spParam.Value Is String Then
          alWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
        Else
          alWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
        End If
      Next spParam

      ' Appends the where clause if necessary
      If alWhere.Count > 0 Then
        strSql += " WHERE " + Join(alWhere.ToArray, " AND ")
      End If

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        cmdSelect.Parameters.AddRange(aspParams)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dsResult with the row resulting from the execution of the SQL SELECT statement
          Dim dsResult As clsDsiJob = New clsDsiJob()
          daAdapter.Fill(dsResult, "iJob")
          Return dsResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      Throw New System.ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Same filtering as GetDataSetLike, with strOrderBy appended as written. It must be a valid,
  ''' non-empty ORDER BY list.
  ''' </summary>
  Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiJob
    Try
      ' Sets up a list to hold parameter info
      Dim alWhere As List(Of String) = New List(Of String)()

      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]"

      ' Loops through the provided parameters and builds the where clause
      For Each spParam As System.Data.SqlClient.SqlParameter In aspParams
        If Not spParam.ParameterName.StartsWith("@") Then Throw New System.ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
        If TypeOf spParam.Value Is String Then
          alWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] LIKE " + spParam.ParameterName)
        Else
          alWhere.Add("[" + spParam.ParameterName.Trim("@"c) + "] = " + spParam.ParameterName)
        End If
      Next spParam

      ' Appends the where clause if necessary
      If alWhere.Count > 0 Then
        strSql += " WHERE " + Join(alWhere.ToArray, " AND ")
      End If

      ' Appends the order by, typically to put the data 
      ' in a more readable format, may slow down query
      strSql += " ORDER BY " + strOrderBy

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        cmdSelect.Parameters.AddRange(aspParams)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dsResult with the row resulting from the execution of the SQL SELECT statement
          Dim dsResult As clsDsiJob = New clsDsiJob()
          daAdapter.Fill(dsResult, "iJob")
          Return dsResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      Throw New System.ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns the data set holding the rows whose JobID equals lngJobID. Its "iJob" table is empty
  ''' when there is no match.
  ''' </summary>
  Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, ByVal lngJobID As Int64) As clsDsiJob
    Try
      ' Sets up the SQL statement to pull the entire table
      Dim strSql As String = "SELECT [JobID], [JobDescription], [JobNo], [JobStartDate], [JobFinishDate], [JobIsInactive], " _
            + "[JobPercentageComplete], [JobIsComplete], [iEmployeeContactContactID], [JobContact], [JobSite], [JobLocation], " _
            + "[JobCustomerName], [JobIsSentToMYOB], [JobSentToMYOBDate], [JobAdditionalNote], [JobIsProgress], [JobIsPending], [JobIsSignOff], " _
            + "[JobOrderNumber], [JobQuotedPrice] FROM [iJob]" _
            + " WHERE [JobID] = @JobID"

      ' Uses scConnection and strSql to create a new SqlCommand
      Using cmdSelect As SqlClient.SqlCommand = New SqlClient.SqlCommand(strSql, scConnection)
        ' The Int64 value makes AddWithValue send @JobID as bigint.
        cmdSelect.Parameters.AddWithValue("@JobID", lngJobID)
        ' Uses cmdSelect to create a new SqlDataAdapter
        Using daAdapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelect)
          ' Uses daAdapter to fill dsResult with the row resulting from the execution of the SQL SELECT statement
          Dim dsResult As clsDsiJob = New clsDsiJob()
          daAdapter.Fill(dsResult, "iJob")
          Return dsResult
        End Using
      End Using

    Catch ex As System.Threading.ThreadAbortException
      ' We must rethrow this excpetion as .NET will automatically
      ' re-throw this at the end of the catch block.
      Throw

    Catch ex As System.Exception
      ' Rethrown as an ApplicationException with the original exception kept as the inner
      ' exception. This is the same handling every method here uses.
      Throw New System.ApplicationException("clsDbiJob.GetDataSet: Error retrieving data from table ""iJob"": " & ex.Message, ex)
    End Try
  End Function

#End Region

#End Region

End Class
