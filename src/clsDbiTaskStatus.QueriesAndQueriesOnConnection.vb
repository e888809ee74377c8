Option Explicit On

Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework

Partial Friend NotInheritable Class clsDbiTaskStatus

#Region " Select Methods "

    ''' <summary>
    '''   Retrieves all of the records from the table "iTaskStatus" sorted 
    '''   by the specified field name(s).
    ''' </summary>
    ''' <param name="strOrderBy">
    '''   A string specifying the field name(s) to sort by and the 
    '''   direction to sort. For example, to sort by "OrderDate" descending
    '''   use:  "OrderDate DESC". To sort by more than one field, separate
    '''   them by commas: "OrderDate DESC, NetAmount ASC, ClientCode ASC".
    ''' </param>
    ''' <returns>
    '''   An instance of the strongly typed dataset "dsiTaskStatus" 
    '''   containing the data selected.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned dataset.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiTaskStatus
        ' Only the sort text reaches the SQL here, and only after FormatTaskStatusOrderBy has
        ' checked it. An empty or invalid sort throws before any connection is opened.
        Try
            ' Do a SELECT on all fields in table
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] ORDER BY " + FormatTaskStatusOrderBy(strOrderBy)

            ' Create Connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                scConnection.Open()

                ' Create Command
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Create DataAdapter
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' Create DataSet
                        GetDataSetSort = New clsDsiTaskStatus

                        ' Fill DataSet 
                        sdaDataAdapter.Fill(GetDataSetSort, "iTaskStatus")

                    End Using

                End Using

                ' Close Connection
                scConnection.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            ' A thread abort is passed on as it is, rather than being wrapped as an
            ' ApplicationException like every other failure below.
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataSet: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try


    End Function


    ''' <summary>
    '''   Retrieves all of the records from the table "iTaskStatus" that
    '''   match the column names and values that are passed to the function 
    '''   as SqlParameter objects.
    ''' </summary>
    ''' <param name="aspParams">
    '''   An array of SqlParameter objects specifying the name, value, and 
    '''   type of the parameters that are to be included in the WHERE clause 
    '''   of the SELECT command used to retrieve the data.
    ''' </param>
    ''' <returns>
    '''   An instance of the strongly typed dataset "dsiTaskStatus" 
    '''   containing the data selected.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned dataset.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskStatus

        ' The same SqlParameter objects are attached to the command below. A SqlParameter can
        ' belong to only one SqlParameterCollection, so passing objects that are already held by
        ' another command throws.
        Try
            ' List to hold individual WHERE clauses for every parameter
            Dim liWhereFields As New List(Of String)

            ' Build basic SQL for SELECT statement
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            ' Add WHERE clause to SQL (if any)
            For Each spParam As SqlParameter In aspParams

                ' The parameter name serves as both the SQL placeholder and, without its "@", the
                ' column name, so a name like "TaskStatusOrder" is refused. This exception is
                ' caught by the general handler below and comes back wrapped in a second
                ' ApplicationException.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ' Trim strips "@" from both ends, so "@TaskStatusOrder" gives "[TaskStatusOrder] =
                ' @TaskStatusOrder". The column comes only from the parameter name, which must
                ' therefore equal a column of iTaskStatus, or the query fails when it runs.
                liWhereFields.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)

            Next

            ' With no parameters there is no WHERE clause and every row is returned. With several,
            ' each must match, for example "WHERE [TaskStatusOrder] = @TaskStatusOrder AND
            ' [TaskStatusDescription] = @TaskStatusDescription".
            If liWhereFields.Count > 0 Then _
                strSQL = strSQL & " WHERE " & Join(liWhereFields.ToArray, " AND ")

            ' Create Connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                scConnection.Open()

                ' Create Command
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Add parameters to the SqlCommand object
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create DataSet Command object
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' Instantiate a new DataSet object
                        GetDataSet = New clsDsiTaskStatus

                        ' Fill the DataSet using the DataAdapter
                        sdaDataAdapter.Fill(GetDataSet, "iTaskStatus")

                    End Using

                End Using

                ' Close Connection
                scConnection.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataSet: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try


    End Function


    ''' <summary>
    '''   Retrieves all of the records from the table "iTaskStatus" that
    '''   match the column names and values that are passed to the function 
    '''   as SqlParameter objects and sorts the data based on the string
    '''   specified.
    ''' </summary>
    ''' <param name="strOrderBy">
    '''   A string specifying the field name(s) to sort by and the 
    '''   direction to sort. For example, to sort by "OrderDate" descending
    '''   use:  "OrderDate DESC". To sort by more than one field, separate
    '''   them by commas: "OrderDate DESC, NetAmount ASC, ClientCode ASC".
    ''' </param>
    ''' <param name="aspParams">
    '''   An array of SqlParameter objects specifying the name, value, and 
    '''   type of the parameters that are to be included in the WHERE clause 
    '''   of the SELECT command used to retrieve the data.
    ''' </param>
    ''' <returns>
    '''   An instance of the strongly typed dataset "dsiTaskStatus" 
    '''   containing the data selected.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned dataset.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskStatus

        Try
            ' List to hold individual WHERE clauses for every parameter
            Dim liWhereFields As New List(Of String)

            ' Build basic SQL for SELECT statement
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            ' Add WHERE clause to SQL (if any)
            For Each spParam As SqlParameter In aspParams

                ' The parameter name must begin with "@" because it is used both as the
                ' placeholder and, with the "@" removed, as the column name.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ' For example, "@TaskStatusOrder" becomes "[TaskStatusOrder] = @TaskStatusOrder".
                liWhereFields.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)

            Next

            ' With no parameters there is no WHERE clause, and every row is sorted and returned.
            If liWhereFields.Count > 0 Then _
                strSQL = strSQL & " WHERE " & Join(liWhereFields.ToArray, " AND ")

            ' ORDER BY has to follow the WHERE clause, so it is appended only after the filter has
            ' been built.
            strSQL = strSQL & " ORDER BY " + FormatTaskStatusOrderBy(strOrderBy)


            ' Create Connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                scConnection.Open()

                ' Create Command
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Add parameters to the SqlCommand object
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create DataSet Command object
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' Instantiate a new DataSet object
                        GetDataSetSort = New clsDsiTaskStatus

                        ' Fill the DataSet using the DataAdapter
                        sdaDataAdapter.Fill(GetDataSetSort, "iTaskStatus")

                    End Using

                End Using

                ' Close Connection
                scConnection.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataSet: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try


    End Function


    ''' <summary>
    '''   Retrieves all of the records from the table "iTaskStatus" that
    '''   match the column names and values that are passed to the function 
    '''   as SqlParameter objects.  As opposed to GetDataSet, this function
    '''   will use the LIKE comparison operator instead of the "=" operator 
    '''   for string-type parameters.
    ''' </summary>
    ''' <param name="aspParams">
    '''   An array of SqlParameter objects specifying the name, value, and 
    '''   type of the parameters that are to be included in the WHERE clause 
    '''   of the SELECT command used to retrieve the data.
    ''' </param>
    ''' <returns>
    '''   An instance of the strongly typed dataset "dsiTaskStatus" 
    '''   containing the data selected.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned dataset.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskStatus

        ' Non-string values, including Nothing and DBNull, fall to the "=" branch. Under standard
        ' SQL a comparison with NULL matches no row.
        Try
            ' List to hold individual WHERE clauses for every parameter
            Dim liWhereFields As New List(Of String)

            ' Build basic SQL for SELECT statement
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            ' Add WHERE clause to SQL (if any)
            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ' A string value is compared with LIKE, so the caller puts any "%" or "_"
                ' wildcards into the value itself. A string without wildcards matches much like
                ' equality.
                If TypeOf spParam.Value Is String Then
                    ' For example, @TaskStatusDescription = "Open%" gives "[TaskStatusDescription]
                    ' LIKE @TaskStatusDescription" and matches every description starting with
                    ' "Open".
                    liWhereFields.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Not String type - Use "=" comparison operator
                    liWhereFields.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            ' With no parameters every row is returned. Otherwise the conditions are joined with
            ' AND, so each one must hold.
            If liWhereFields.Count > 0 Then _
                strSQL = strSQL & " WHERE " & Join(liWhereFields.ToArray, " AND ")

            ' Create Connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                scConnection.Open()

                ' Create Command
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Add parameters to the SqlCommand object
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create DataSet Command object
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' Instantiate a new DataSet object
                        GetDataSetLike = New clsDsiTaskStatus

                        ' Fill the DataSet using the DataAdapter
                        sdaDataAdapter.Fill(GetDataSetLike, "iTaskStatus")

                    End Using

                End Using

                ' Close Connection
                scConnection.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataSet: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try


    End Function


    ''' <summary>
    '''   Retrieves all of the records from the table "iTaskStatus" that
    '''   match the column names and values that are passed to the function 
    '''   as SqlParameter objects and sort the data based on the string
    '''   specified.  As opposed to GetDataSet, this function will use the 
    '''   LIKE comparison operator instead of the "=" operator for 
    '''   string-type parameters.
    ''' </summary>
    ''' <param name="strOrderBy">
    '''   A string specifying the field name(s) to sort by and the 
    '''   direction to sort. For example, to sort by "OrderDate" descending
    '''   use:  "OrderDate DESC". To sort by more than one field, separate
    '''   them by commas: "OrderDate DESC, NetAmount ASC, ClientCode ASC".
    ''' </param>
    ''' <param name="aspParams">
    '''   An array of SqlParameter objects specifying the name, value, and 
    '''   type of the parameters that are to be included in the WHERE clause 
    '''   of the SELECT command used to retrieve the data.
    ''' </param>
    ''' <returns>
    '''   An instance of the strongly typed dataset "dsiTaskStatus" 
    '''   containing the data selected.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned dataset.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskStatus

        ' This behaves like GetDataSetLike, with the checked sort appended after the filter.
        Try
            ' List to hold individual WHERE clauses for every parameter
            Dim liWhereFields As New List(Of String)

            ' Build basic SQL for SELECT statement
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            ' Add WHERE clause to SQL (if any)
            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ' Only a value whose runtime type is String gets LIKE. Numbers, GUIDs, Nothing and
                ' DBNull use "=".
                If TypeOf spParam.Value Is String Then
                    liWhereFields.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Not String type - Use "=" comparison operator
                    liWhereFields.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            If liWhereFields.Count > 0 Then _
                strSQL = strSQL & " WHERE " & Join(liWhereFields.ToArray, " AND ")

            ' ORDER BY is added after any WHERE clause. An empty or invalid sort throws here, even
            ' when the filter alone would have run.
            strSQL = strSQL & " ORDER BY " + FormatTaskStatusOrderBy(strOrderBy)

            ' Create Connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                scConnection.Open()

                ' Create Command
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Add parameters to the SqlCommand object
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create DataSet Command object
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' Instantiate a new DataSet object
                        GetDataSetLikeSort = New clsDsiTaskStatus

                        ' Fill the DataSet using the DataAdapter
                        sdaDataAdapter.Fill(GetDataSetLikeSort, "iTaskStatus")

                    End Using

                End Using

                ' Close Connection
                scConnection.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataSet: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try


    End Function


    ''' <summary>
    '''   Retrieves the record from the table "iTaskStatus" that matches 
    '''   the passed primary key.
    ''' </summary>
    ''' <param name="guidiTaskStatusID">
    '''   Column value identifying the record to retrieve.
    ''' </param>
    ''' <returns>
    '''   An instance of the strongly typed dataset "dsiTaskStatus" 
    '''   containing the data retrieved.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned dataset.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetDataSet(ByVal guidiTaskStatusID As System.Guid) As clsDsiTaskStatus
        ' When no row has this key, the dataset comes back with an empty iTaskStatus table rather
        ' than throwing.
        Try
            ' Build Basic SQL for SELECT command
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID"

            ' Create Connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                scConnection.Open()

                ' Create Command
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Add the parameters to the SqlCommand object
                    scCommand.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)

                    ' Create DataSet Command object
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' Create DataSet
                        GetDataSet = New clsDsiTaskStatus

                        ' Fill DataSet 
                        sdaDataAdapter.Fill(GetDataSet, "iTaskStatus")

                    End Using

                End Using

                ' Close Connection
                scConnection.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataSet: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try

    End Function


    ''' <summary>
    '''   Retrieves the record from the table "iTaskStatus" that matches 
    '''   the passed primary key using the sorting string specified. 
    ''' </summary>
    ''' <param name="strOrderBy">
    '''   A string specifying the field name(s) to sort by and the 
    '''   direction to sort. For example, to sort by "OrderDate" descending
    '''   use:  "OrderDate DESC". To sort by more than one field, separate
    '''   them by commas: "OrderDate DESC, NetAmount ASC, ClientCode ASC".
    ''' </param>
    ''' <param name="guidiTaskStatusID">
    '''   Column value identifying the record to retrieve.
    ''' </param>
    ''' <returns>
    '''   An instance of the strongly typed dataset "dsiTaskStatus" 
    '''   containing the data retrieved.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned dataset.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal guidiTaskStatusID As System.Guid) As clsDsiTaskStatus
        ' The sort text is still validated even though at most one row is expected. An empty or
        ' invalid sort therefore throws for this overload.
        Try
            ' Build Basic SQL for SELECT command
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID ORDER BY " + FormatTaskStatusOrderBy(strOrderBy)

            ' Create Connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                scConnection.Open()

                ' Create Command
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Add the parameters to the SqlCommand object
                    scCommand.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)

                    ' Create DataSet Command object
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' Create DataSet
                        GetDataSetSort = New clsDsiTaskStatus

                        ' Fill DataSet 
                        sdaDataAdapter.Fill(GetDataSetSort, "iTaskStatus")

                    End Using

                End Using

                ' Close Connection
                scConnection.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataSet: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try

    End Function


    ''' <summary>
    '''   Retrieves the record from the table "iTaskStatus" that matches 
    '''   the passed primary key.
    ''' </summary>
    ''' <param name="guidiTaskStatusID">
    '''   Column value identifying the record to retrieve.
    ''' </param>
    ''' <returns>
    '''   An instance of the strongly typed dataset "dsiTaskStatus" 
    '''   containing the data retrieved.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned dataset.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetRecord(ByVal guidiTaskStatusID As System.Guid) As clsDsiTaskStatus
        ' This runs the same query as GetDataSet(Guid) and returns the whole typed dataset, not a
        ' single row. The table is empty when the key is not found.
        Try
            ' Build Basic SQL for SELECT command
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus] WHERE [iTaskStatusID] = @iTaskStatusID"

            ' Create Connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                scConnection.Open()

                ' Create Command
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Add the parameters to the SqlCommand object
                    scCommand.Parameters.AddWithValue("@iTaskStatusID", guidiTaskStatusID)

                    ' Create DataSet Command object
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' Create DataSet
                        GetRecord = New clsDsiTaskStatus

                        ' Fill DataSet 
                        sdaDataAdapter.Fill(GetRecord, "iTaskStatus")

                    End Using

                End Using

                ' Close Connection
                scConnection.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetRecord: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try

    End Function


    ''' <summary>
    '''   Retrieves the records from table "iTaskStatus" that
    '''   match the column names and values that are passed to the function 
    '''   as SqlParameter objects.
    ''' </summary>
    ''' <param name="aspParams">
    '''   An array of SqlParameter objects specifying the name, value, and 
    '''   type of the parameters that are to be included in the WHERE clause 
    '''   of the SELECT command used to retrieve the data.
    ''' </param>
    ''' <returns>
    '''   An instance of the strongly typed dataset "dsiTaskStatus" 
    '''   containing the data selected.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned dataset.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskStatus

        ' Despite the name, every matching row is filled into the dataset, not only the first.
        ' With no parameters the whole table comes back.
        Try
            ' List to hold individual WHERE clauses for every parameter
            Dim liWhereFields As New List(Of String)

            ' Build basic SQL for SELECT statement
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            ' Add WHERE clause to SQL (if any)
            For Each spParam As SqlParameter In aspParams

                ' The parameter name must begin with "@" because the column name is derived from
                ' it below.
                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ' For example, "@TaskStatusDescription" gives "[TaskStatusDescription] =
                ' @TaskStatusDescription".
                liWhereFields.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)

            Next

            ' Conditions are joined with AND, so a row must match every parameter. With none, all
            ' rows are returned.
            If liWhereFields.Count > 0 Then _
                strSQL = strSQL & " WHERE " & Join(liWhereFields.ToArray, " AND ")

            ' Create Connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                scConnection.Open()

                ' Create Command
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Add parameters to the SqlCommand object
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create DataSet Command object
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' Instantiate a new DataSet object
                        GetRecord = New clsDsiTaskStatus

                        ' Fill the DataSet using the DataAdapter
                        sdaDataAdapter.Fill(GetRecord, "iTaskStatus")

                    End Using

                End Using

                ' Close Connection
                scConnection.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetRecord: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try


    End Function


    ''' <summary>
    '''   Retrieves the records from table "iTaskStatus" that
    '''   match the column names and values that are passed to the function 
    '''   as SqlParameter objects.  As opposed to GetRecord, this function
    '''   will use the LIKE comparisons operator instead of the "=" operator 
    '''  for string-type parameters.
    ''' </summary>
    ''' <param name="aspParams">
    '''   An array of SqlParameter objects specifying the name, value, and 
    '''   type of the parameters that are to be included in the WHERE clause 
    '''   of the SELECT command used to retrieve the data.
    ''' </param>
    ''' <returns>
    '''   An instance of the strongly typed dataset "dsiTaskStatus" 
    '''   containing the data selected.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned dataset.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiTaskStatus

        ' Like GetRecord, this returns every matching row in a dataset, not a single record.
        Try
            ' List to hold individual WHERE clauses for every parameter
            Dim liWhereFields As New List(Of String)

            ' Build basic SQL for SELECT statement
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            ' Add WHERE clause to SQL (if any)
            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException( _
                            "Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ' Only String values switch to LIKE, and the caller supplies any wildcards. Other
                ' types and Nothing stay on "=".
                If TypeOf spParam.Value Is String Then
                    liWhereFields.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Not String type - Use "=" comparison operator
                    liWhereFields.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)
                End If
            Next

            If liWhereFields.Count > 0 Then _
                strSQL = strSQL & " WHERE " & Join(liWhereFields.ToArray, " AND ")

            ' Create Connection
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)

                ' Open Connection
                scConnection.Open()

                ' Create Command
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    ' Add parameters to the SqlCommand object
                    scCommand.Parameters.AddRange(aspParams)

                    ' Create DataSet Command object
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' Instantiate a new DataSet object
                        GetRecordLike = New clsDsiTaskStatus

                        ' Fill the DataSet using the DataAdapter
                        sdaDataAdapter.Fill(GetRecordLike, "iTaskStatus")

                    End Using

                End Using

                ' Close Connection
                scConnection.Close()

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetRecord: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try


    End Function


    ''' <summary>
    '''   Retrieves the first record from the table "iTaskStatus".
    ''' </summary>
    ''' <param name="scConnection">
    '''   An open and valid SqlConnection object to use when attempting
    '''   to retrieve the data.
    ''' </param>
    ''' <returns>
    '''   Nothing if no data was retrieved. If a record was found, the
    '''   first row retrieved is returned.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned row.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) _
            As clsDbiTaskStatus.clsDriTaskStatus

        ' This stays Nothing when the query returns no rows, which is how the caller is told that
        ' nothing was found.
        Dim rowData As clsDbiTaskStatus.clsDriTaskStatus = Nothing

        ' The connection belongs to the caller and is neither opened, closed nor disposed here. A
        ' closed connection is opened and closed again by Fill itself.
        Try
            ' Build SQL to Select all fields in table
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            ' Create Command
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' Create DataSet Commands
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    ' Instantiate a new DataTable object
                    Using dtData As New clsDtiTaskStatus

                        ' Fill the DataTable using the DataAdapter
                        sdaDataAdapter.Fill(dtData)

                        ' Did it bring back a row?
                        If dtData.Rows.Count > 0 Then

                            ' Assign it to the strongly type DataRow object
                            rowData = CType(dtData.Rows(0), clsDbiTaskStatus.clsDriTaskStatus)
                        End If

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            ' As in the other methods, a thread abort passes through unwrapped.
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataRow: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try

        ' With no ORDER BY, SQL Server gives no guaranteed row order, so "first" may be any row of
        ' the table. The returned row keeps its table, so its columns can still be read after the
        ' Using block has ended.
        Return rowData

    End Function


    ''' <summary>
    '''   Retrieves the first record from tables "iTaskStatus" that
    '''   match the column names and values that are passed to the function 
    '''   as SqlParameter objects. 
    ''' </summary>
    ''' <param name="scConnection">
    '''   An valid open SqlConnection object to use when attempting
    '''   to retrieve the data.
    ''' </param>
    ''' <param name="aspParams">
    '''   An array of SqlParameter objects specifying the name, value, and 
    '''   type of the parameters that are to be included in the WHERE clause 
    '''   of the SELECT command used to retrieve the data.
    ''' </param>
    ''' <returns>
    '''   Nothing if no data was retrieved. If a record was found, the
    '''   first row retrieved is returned.
    ''' </returns>
    ''' <exception cref="ApplicationException">
    '''   Thrown if an error occured while retrieving data from the database
    '''   or if the data retrieved cannot be placed in the returned row.
    ''' </exception>
    ''' <remarks>none</remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlParameter) _
            As clsDbiTaskStatus.clsDriTaskStatus

        ' This stays Nothing when no row matches, and the caller checks for Nothing.
        Dim rowData As clsDbiTaskStatus.clsDriTaskStatus = Nothing

        ' The caller's connection is used as is and left open. Only the command, adapter and table
        ' created here are disposed.
        Try
            ' List to hold individual WHERE clauses for every parameter
            Dim liWhereFields As New List(Of String)

            ' Build SQL to Select fields in table based
            ' on parameters passed.
            Dim strSQL As String = "SELECT [iTaskStatusID], [TaskStatusOrder], [TaskStatusDescription] FROM [iTaskStatus]"

            ' With no parameters the loop adds nothing, and the first row of the whole table is
            ' returned.
            For Each spParam As SqlParameter In aspParams

                ' The column name is derived from the parameter name, so the "@" is required.
                If Not spParam.ParameterName.StartsWith("@") Then _
                        Throw New ApplicationException( _
                                "Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)
                ' For example, "@iTaskStatusID" gives "[iTaskStatusID] = @iTaskStatusID".
                liWhereFields.Add("[" & spParam.ParameterName.Trim({"@"c}) & "] = " & spParam.ParameterName)

            Next

            ' With no ORDER BY, when several rows match, which one comes first is up to the
            ' server.
            If liWhereFields.Count > 0 Then _
                strSQL = strSQL & " WHERE " & Join(liWhereFields.ToArray, " AND ")

            ' Create Command
            Using scCommand As New SqlCommand(strSQL, scConnection)

                ' Add parameters to the SqlCommand object
                scCommand.Parameters.AddRange(aspParams)

                ' Create DataSet Commands
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    ' Instantiate a new DataTable object
                    Using dtData As New clsDtiTaskStatus

                        ' Fill the DataTable using the DataAdapter
                        sdaDataAdapter.Fill(dtData)

                        ' Did it bring back a row?
                        If dtData.Rows.Count > 0 Then

                            ' Assign it to the strongly type DataRow object
                            rowData = CType(dtData.Rows(0), clsDbiTaskStatus.clsDriTaskStatus)
                        End If

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw

        Catch exError As Exception
            ' Shouldn't ever get here, but just in case
            Throw New ApplicationException( _
                    "clsDbiTaskStatus.GetDataRow: Error retrieving data from table ""iTaskStatus"": " _
                    + exError.Message, _
                    exError _
                    )
        End Try

        ' This is Nothing when no row matched. The cast above succeeds only if clsDtiTaskStatus
        ' creates rows of type clsDriTaskStatus; otherwise it fails, and the general handler wraps
        ' the error.
        Return rowData

    End Function


    ''' <summary>
    ''' Turns a caller's sort text into an ORDER BY list built only from the column names below and
    ''' the words ASC or DESC. Any term that does not fit that pattern throws instead of reaching
    ''' the SQL.
    ''' </summary>
    Private Shared Function FormatTaskStatusOrderBy(ByVal strOrderBy As String) As String
        ' These must be the columns named in the SELECT statements. A column missing here cannot
        ' be sorted on, even if it is selected.
        Dim astrColumns() As String = {"iTaskStatusID", "TaskStatusOrder", "TaskStatusDescription"}
        Dim liTerms As New List(Of String)
        ' Nothing is treated as an empty string. An empty string still yields one empty term,
        ' which has no parts and throws below. So every sorted overload needs at least one sort
        ' column, and a trailing comma such as "TaskStatusOrder," also throws.
        For Each strTerm As String In If(strOrderBy, "").Split(","c)
            ' Splitting on any run of spaces, tabs or line breaks accepts "TaskStatusOrder   DESC"
            ' as two parts. A third word, as in "TaskStatusOrder DESC X", fails the count check.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then _
                Throw New ApplicationException("Invalid sort expression: " + strOrderBy)
            Dim strName As String = astrParts(0)
            ' Surrounding brackets are optional, so "[TaskStatusOrder]" and "TaskStatusOrder" are
            ' the same. A lone "[" is left as is, and "[]" becomes empty; neither matches a
            ' column, so both throw.
            If strName.Length > 1 AndAlso strName.StartsWith("[") AndAlso strName.EndsWith("]") Then _
                strName = strName.Substring(1, strName.Length - 2)
            ' The match ignores case, but the spelling from astrColumns is what goes into the SQL,
            ' never the caller's text.
            Dim strColumn As String = Array.Find(astrColumns, Function(s) String.Equals(s, strName, StringComparison.OrdinalIgnoreCase))
            If strColumn Is Nothing Then _
                Throw New ApplicationException("Invalid sort expression: " + strOrderBy)
            ' With no direction given, the term sorts ascending.
            Dim strDirection As String = "ASC"
            If astrParts.Length = 2 Then
                ' Upper-casing with the invariant culture lets "desc" or "Asc" pass the check
                ' below whatever the current culture.
                strDirection = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then _
                    Throw New ApplicationException("Invalid sort expression: " + strOrderBy)
            End If
            ' Each column is bracketed again after its brackets were stripped above, so the output
            ' form is the same whichever way the caller wrote it.
            liTerms.Add("[" & strColumn & "] " & strDirection)
        Next
        ' For example, "taskstatusorder desc, [TaskStatusDescription]" gives "[TaskStatusOrder]
        ' DESC, [TaskStatusDescription] ASC".
        Return Join(liTerms.ToArray, ", ")
    End Function

#End Region

End Class
