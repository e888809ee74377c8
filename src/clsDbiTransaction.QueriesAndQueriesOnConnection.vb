Option Strict On
Imports System.Data
Imports System.Data.SqlClient
Imports CyrofenInventoryBusinessFramework.DatabaseInterfaces

Partial Friend NotInheritable Class clsDbiTransaction

#Region "Retrieve"

    ''' <summary>
    ''' Attempts to retrieve all records from the iTransaction database and populate a clsDsiTransaction.
    ''' </summary>
    ''' <returns>A clsDsiTransaction object containing the requested records object if successful,
    ''' or throws an error if not.</returns>
    Friend Shared Function GetDataSetSort(strOrderBy As String) As clsDsiTransaction

        ' Returns every row of iTransaction in the order given by strOrderBy, for example
        ' "iTransactionDate DESC". An empty table gives an empty data set, not Nothing.
        Dim dsiTransaction As clsDsiTransaction
        Dim strSQL As String      'The SQL statement to be used to access the data
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        ' strOrderBy is never written into the SQL as received. BuildOrderByClause rebuilds it
        ' from listed column names and ASC or DESC only.
        Try
            'Create the SQL statemement that we shall use to retrieve from the DB.
            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction] ORDER BY " & BuildOrderByClause(strOrderBy)

            'Instantiate the connection
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Using scConnection
                'Open the connection.
                scConnection.Open()

                'Create the command to run the sql statement agains the chosen connection
                scCommand = New SqlCommand(strSQL, scConnection)

                Using scCommand

                    'Instantiate the data adapter that will be used to run the command and fill our dataset
                    sdaDataAdapter = New SqlDataAdapter(scCommand)

                    ' Fill is given the table name iTransaction, so rows go into the data set's
                    ' table of that name. If the data set had no such table, Fill would add a new
                    ' untyped one instead.
                    Using sdaDataAdapter

                        'Create the new, strongly-typed dataset object to hold the data.
                        dsiTransaction = New clsDsiTransaction

                        'Use the dataadapter to run the command and fill the strongly-typed dataset we just retrieved.
                        sdaDataAdapter.Fill(dsiTransaction, "iTransaction")

                    End Using 'sdaDataAdapter
                End Using 'scCommand
                'Close the connection. This will actually release it back to the pool for use elsewhere.
                scConnection.Close()
            End Using 'scConnection

            'Return the new data set, filled with rows, back to the calling function.
            Return dsiTransaction

        Catch tae As Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it is not disguised as an
            ' ApplicationException by the general handler below.
            Throw
        Catch ex As Exception

            ' Every other failure is wrapped here with the table name, and the original is kept as
            ' InnerException. This includes a bad sort expression, an unknown column or a
            ' parameter name without "@".
            Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Returns the rows whose columns equal every supplied parameter. Each parameter name must be
    ''' "@" followed by a column name, in any case. No match gives an empty data set.
    ''' </summary>
    Friend Shared Function GetDataSet(ParamArray aspParams() As SqlParameter) As clsDsiTransaction

        Dim dsiTransaction As clsDsiTransaction
        Dim lstWhere As List(Of String)            'will hold the individual search predicates
        Dim strSQL As String      'The SQL statement to be used to access the data
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            'Instantiate the search list
            lstWhere = New List(Of String)

            'Create the SQL statemement that we shall use to retrieve from the DB.
            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction]"

            'Add the parameters from the parameter array, if the exist, to the search predicate
            For Each Param As SqlParameter In aspParams

                'Validate the parameter name
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)

                ' The parameter name without its "@" must be a listed column, so "@ContactID" adds
                ' "[ContactID] = @ContactID". The value stays in the parameter and never enters
                ' the SQL text.
                lstWhere.Add(QuotedColumnName(Param.ParameterName.Substring(1)) & " = " & Param.ParameterName)

            Next

            'If there are any parameters then add them to the SQL statement
            If lstWhere.Count > 0 Then
                ' Conditions are combined with AND only. Two parameters give " WHERE [ContactID] =
                ' @ContactID AND [iTransactionTypeID] = @iTransactionTypeID". With no parameters
                ' no WHERE is added, and every row in the table is returned.
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'Instantiate the connection
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Using scConnection
                'Open the connection.
                scConnection.Open()

                'Create the command to run the sql statement agains the chosen connection
                scCommand = New SqlCommand(strSQL, scConnection)

                ' The caller's own SqlParameter objects are attached to this command. SqlClient
                ' allows a parameter in only one collection at a time, so the same instances
                ' cannot then be added to another command.
                Using scCommand
                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Instantiate the data adapter that will be used to run the command and fill our dataset
                    sdaDataAdapter = New SqlDataAdapter(scCommand)

                    Using sdaDataAdapter

                        'Create the new, strongly-typed dataset object to hold the data.
                        dsiTransaction = New clsDsiTransaction

                        'Use the dataadapter to run the command and fill the strongly-typed dataset we just retrieved.
                        sdaDataAdapter.Fill(dsiTransaction, "iTransaction")

                    End Using 'sdaDataAdapter
                End Using 'scCommand
                'Close the connection. This will actually release it back to the pool for use elsewhere.
                scConnection.Close()
            End Using 'scConnection

            'Return the new data set, filled with rows, back to the calling function.
            Return dsiTransaction

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Same equality filtering as GetDataSet with parameters, followed by an ORDER BY rebuilt from
    ''' strOrderBy. With no parameters it sorts the whole table.
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDsiTransaction

        Dim dsiTransaction As clsDsiTransaction
        Dim lstWhere As List(Of String)            'will hold the individual search predicates
        Dim strSQL As String      'The SQL statement to be used to access the data
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            'Instantiate the search list
            lstWhere = New List(Of String)

            'Create the SQL statemement that we shall use to retrieve from the DB.
            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction]"

            'Add the parameters from the parameter array, if the exist, to the search predicate
            For Each Param As SqlParameter In aspParams

                'Validate the parameter name
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)

                lstWhere.Add(QuotedColumnName(Param.ParameterName.Substring(1)) & " = " & Param.ParameterName)

            Next

            'If there are any parameters then add them to the SQL statement
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' ORDER BY has to follow the WHERE clause, so it is appended only after the predicates
            ' are in place. An invalid sort expression fails before any connection is opened.
            strSQL &= " ORDER BY " & BuildOrderByClause(strOrderBy)

            'Instantiate the connection
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Using scConnection
                'Open the connection.
                scConnection.Open()

                'Create the command to run the sql statement agains the chosen connection
                scCommand = New SqlCommand(strSQL, scConnection)

                Using scCommand
                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Instantiate the data adapter that will be used to run the command and fill our dataset
                    sdaDataAdapter = New SqlDataAdapter(scCommand)

                    Using sdaDataAdapter

                        'Create the new, strongly-typed dataset object to hold the data.
                        dsiTransaction = New clsDsiTransaction

                        'Use the dataadapter to run the command and fill the strongly-typed dataset we just retrieved.
                        sdaDataAdapter.Fill(dsiTransaction, "iTransaction")

                    End Using 'sdaDataAdapter
                End Using 'scCommand
                'Close the connection. This will actually release it back to the pool for use elsewhere.
                scConnection.Close()
            End Using 'scConnection

            'Return the new data set, filled with rows, back to the calling function.
            Return dsiTransaction

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Like GetDataSet with parameters, except that String values are matched with LIKE. A value
    ''' such as "Rest%" therefore finds every row whose column starts with that text.
    ''' </summary>
    Friend Shared Function GetDataSetLike(ParamArray aspParams() As SqlParameter) As clsDsiTransaction

        Dim dsiTransaction As clsDsiTransaction
        Dim lstWhere As List(Of String)            'will hold the individual search predicates
        Dim strSQL As String      'The SQL statement to be used to access the data
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            'Instantiate the search list
            lstWhere = New List(Of String)

            'Create the SQL statemement that we shall use to retrieve from the DB.
            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction]"

            'Add the parameters from the parameter array, if the exist, to the search predicate
            For Each Param As SqlParameter In aspParams

                'Validate the parameter name
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)

                ' Only String values are matched with LIKE. The caller puts any "%" or "_"
                ' wildcards in the value itself; a string without wildcards behaves like an exact
                ' match. Numbers, dates and DBNull fall through to "=".
                If TypeOf Param.Value Is String Then
                    lstWhere.Add(QuotedColumnName(Param.ParameterName.Substring(1)) & " LIKE " & Param.ParameterName)
                Else
                    ' A DBNull value produces "= @name", which matches no rows under the default
                    ' ANSI_NULLS setting. None of these overloads can therefore select rows where
                    ' a column is NULL.
                    lstWhere.Add(QuotedColumnName(Param.ParameterName.Substring(1)) & " = " & Param.ParameterName)
                End If

            Next

            'If there are any parameters then add them to the SQL statement
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'Instantiate the connection
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Using scConnection
                'Open the connection.
                scConnection.Open()

                'Create the command to run the sql statement agains the chosen connection
                scCommand = New SqlCommand(strSQL, scConnection)

                Using scCommand
                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Instantiate the data adapter that will be used to run the command and fill our dataset
                    sdaDataAdapter = New SqlDataAdapter(scCommand)

                    Using sdaDataAdapter

                        'Create the new, strongly-typed dataset object to hold the data.
                        dsiTransaction = New clsDsiTransaction

                        'Use the dataadapter to run the command and fill the strongly-typed dataset we just retrieved.
                        sdaDataAdapter.Fill(dsiTransaction, "iTransaction")

                    End Using 'sdaDataAdapter
                End Using 'scCommand
                'Close the connection. This will actually release it back to the pool for use elsewhere.
                scConnection.Close()
            End Using 'scConnection

            'Return the new data set, filled with rows, back to the calling function.
            Return dsiTransaction

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' LIKE filtering as in GetDataSetLike, followed by a validated ORDER BY. Both the column names
    ''' and the sort terms must come from the column list.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(strOrderBy As String, ParamArray aspParams() As SqlParameter) As clsDsiTransaction

        Dim dsiTransaction As clsDsiTransaction
        Dim lstWhere As List(Of String)            'will hold the individual search predicates
        Dim strSQL As String      'The SQL statement to be used to access the data
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            'Instantiate the search list
            lstWhere = New List(Of String)

            'Create the SQL statemement that we shall use to retrieve from the DB.
            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction]"

            'Add the parameters from the parameter array, if the exist, to the search predicate
            For Each Param As SqlParameter In aspParams

                'Validate the parameter name
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)

                If TypeOf Param.Value Is String Then
                    lstWhere.Add(QuotedColumnName(Param.ParameterName.Substring(1)) & " LIKE " & Param.ParameterName)
                Else
                    lstWhere.Add(QuotedColumnName(Param.ParameterName.Substring(1)) & " = " & Param.ParameterName)
                End If

            Next

            'If there are any parameters then add them to the SQL statement
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            ' Appended after the WHERE clause for the same reason as in GetDataSetSort. The sort
            ' terms are validated against the column list before the connection opens.
            strSQL &= " ORDER BY " & BuildOrderByClause(strOrderBy)

            'Instantiate the connection
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Using scConnection
                'Open the connection.
                scConnection.Open()

                'Create the command to run the sql statement agains the chosen connection
                scCommand = New SqlCommand(strSQL, scConnection)

                Using scCommand
                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Instantiate the data adapter that will be used to run the command and fill our dataset
                    sdaDataAdapter = New SqlDataAdapter(scCommand)

                    Using sdaDataAdapter

                        'Create the new, strongly-typed dataset object to hold the data.
                        dsiTransaction = New clsDsiTransaction

                        'Use the dataadapter to run the command and fill the strongly-typed dataset we just retrieved.
                        sdaDataAdapter.Fill(dsiTransaction, "iTransaction")

                    End Using 'sdaDataAdapter
                End Using 'scCommand
                'Close the connection. This will actually release it back to the pool for use elsewhere.
                scConnection.Close()
            End Using 'scConnection

            'Return the new data set, filled with rows, back to the calling function.
            Return dsiTransaction

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

    End Function

    'Get a certain record by key primary
    Friend Shared Function GetDataSet(lngiTransactionID As Long) As clsDsiTransaction

        ' The key is sent as a parameter, and AddWithValue infers a bigint from the Long. When no
        ' row has this key the data set comes back empty rather than Nothing.
        Dim dsiTransaction As clsDsiTransaction
        Dim strSQL As String              'The SQL statement to be used to update the data
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            'Create the SQL statemement that we shall use to retrieve from the DB.
            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID"

            'Instantiate the connection
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Using scConnection
                'Open the connection.
                scConnection.Open()

                'Create the command to run the sql statement agains the chosen connection
                scCommand = New SqlCommand(strSQL, scConnection)

                Using scCommand

                    'Add the paramters with the data
                    scCommand.Parameters.AddWithValue("@iTransactionID", lngiTransactionID)

                    'Instantiate the data adapter that will be used to run the command and fill our dataset
                    sdaDataAdapter = New SqlDataAdapter(scCommand)

                    Using sdaDataAdapter

                        'Create the new, strongly-typed dataset object to hold the data.
                        dsiTransaction = New clsDsiTransaction

                        'Use the dataadapter to run the command and fill the strongly-typed dataset we just retrieved.
                        sdaDataAdapter.Fill(dsiTransaction, "iTransaction")

                    End Using 'sdaDataAdapter
                End Using 'scCommand
                'Close the connection. This will actually release it back to the pool for use elsewhere.
                scConnection.Close()
            End Using 'scConnection

            'Return the new data set, filled with rows, back to the calling function.
            Return dsiTransaction

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' The ORDER BY is still built and validated even though every returned row has the same
    ''' iTransactionID. An invalid sort expression therefore fails the call.
    ''' </summary>
    Friend Shared Function GetDataSetSort(strOrderBy As String, lngiTransactionID As Long) As clsDsiTransaction

        Dim dsiTransaction As clsDsiTransaction
        Dim strSQL As String              'The SQL statement to be used to update the data
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            'Create the SQL statemement that we shall use to retrieve from the DB.
            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID ORDER BY " & BuildOrderByClause(strOrderBy)

            'Instantiate the connection
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Using scConnection
                'Open the connection.
                scConnection.Open()

                'Create the command to run the sql statement agains the chosen connection
                scCommand = New SqlCommand(strSQL, scConnection)

                Using scCommand

                    'Add the paramters with the data
                    scCommand.Parameters.AddWithValue("@iTransactionID", lngiTransactionID)

                    'Instantiate the data adapter that will be used to run the command and fill our dataset
                    sdaDataAdapter = New SqlDataAdapter(scCommand)

                    Using sdaDataAdapter

                        'Create the new, strongly-typed dataset object to hold the data.
                        dsiTransaction = New clsDsiTransaction

                        'Use the dataadapter to run the command and fill the strongly-typed dataset we just retrieved.
                        sdaDataAdapter.Fill(dsiTransaction, "iTransaction")

                    End Using 'sdaDataAdapter
                End Using 'scCommand
                'Close the connection. This will actually release it back to the pool for use elsewhere.
                scConnection.Close()
            End Using 'scConnection

            'Return the new data set, filled with rows, back to the calling function.
            Return dsiTransaction

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiTransaction.GetDataSet: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

    End Function

    'Get a certain record by key primary. This gets the entire DSI.
    Friend Shared Function GetRecord(lngiTransactionID As Long) As clsDsiTransaction

        ' Runs the same query as GetDataSet(Long) and returns the whole data set. The caller takes
        ' the row from it, and no match leaves it empty.
        Dim dsiTransaction As clsDsiTransaction
        Dim strSQL As String              'The SQL statement to be used to update the data
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            'Create the SQL statemement that we shall use to retrieve from the DB.
            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction] WHERE [iTransactionID] = @iTransactionID"

            'Instantiate the connection
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Using scConnection
                'Open the connection.
                scConnection.Open()

                'Create the command to run the sql statement agains the chosen connection
                scCommand = New SqlCommand(strSQL, scConnection)

                Using scCommand

                    'Add the paramters with the data
                    scCommand.Parameters.AddWithValue("@iTransactionID", lngiTransactionID)

                    'Instantiate the data adapter that will be used to run the command and fill our dataset
                    sdaDataAdapter = New SqlDataAdapter(scCommand)

                    Using sdaDataAdapter

                        'Create the new, strongly-typed dataset object to hold the data.
                        dsiTransaction = New clsDsiTransaction

                        'Use the dataadapter to run the command and fill the strongly-typed dataset we just retrieved.
                        sdaDataAdapter.Fill(dsiTransaction, "iTransaction")

                    End Using 'sdaDataAdapter
                End Using 'scCommand
                'Close the connection. This will actually release it back to the pool for use elsewhere.
                scConnection.Close()
            End Using 'scConnection

            'Return the new data set, filled with rows, back to the calling function.
            Return dsiTransaction

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiTransaction.GetRecord: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Despite the name, every row matching all the parameters is returned, not only one. No
    ''' parameters returns the whole table.
    ''' </summary>
    Friend Shared Function GetRecord(ParamArray aspParams() As SqlParameter) As clsDsiTransaction

        Dim dsiTransaction As clsDsiTransaction
        Dim lstWhere As List(Of String)            'will hold the individual search predicates
        Dim strSQL As String      'The SQL statement to be used to access the data
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            'Instantiate the search list
            lstWhere = New List(Of String)

            'Create the SQL statemement that we shall use to retrieve from the DB.
            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction]"

            'Add the parameters from the parameter array, if the exist, to the search predicate
            For Each Param As SqlParameter In aspParams

                'Validate the parameter name
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)

                lstWhere.Add(QuotedColumnName(Param.ParameterName.Substring(1)) & " = " & Param.ParameterName)

            Next

            'If there are any parameters then add them to the SQL statement
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'Instantiate the connection
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Using scConnection
                'Open the connection.
                scConnection.Open()

                'Create the command to run the sql statement agains the chosen connection
                scCommand = New SqlCommand(strSQL, scConnection)

                Using scCommand
                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Instantiate the data adapter that will be used to run the command and fill our dataset
                    sdaDataAdapter = New SqlDataAdapter(scCommand)

                    Using sdaDataAdapter

                        'Create the new, strongly-typed dataset object to hold the data.
                        dsiTransaction = New clsDsiTransaction

                        'Use the dataadapter to run the command and fill the strongly-typed dataset we just retrieved.
                        sdaDataAdapter.Fill(dsiTransaction, "iTransaction")

                    End Using 'sdaDataAdapter
                End Using 'scCommand
                'Close the connection. This will actually release it back to the pool for use elsewhere.
                scConnection.Close()
            End Using 'scConnection

            'Return the new data set, filled with rows, back to the calling function.
            Return dsiTransaction

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiTransaction.GetRecord: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' LIKE version of GetRecord with parameters. String values act as patterns and other values
    ''' are compared with "=", so several rows may come back.
    ''' </summary>
    Friend Shared Function GetRecordLike(ParamArray aspParams() As SqlParameter) As clsDsiTransaction

        Dim dsiTransaction As clsDsiTransaction
        Dim lstWhere As List(Of String)            'will hold the individual search predicates
        Dim strSQL As String      'The SQL statement to be used to access the data
        Dim scConnection As SqlConnection
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter

        Try

            'Instantiate the search list
            lstWhere = New List(Of String)

            'Create the SQL statemement that we shall use to retrieve from the DB.
            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction]"

            'Add the parameters from the parameter array, if the exist, to the search predicate
            For Each Param As SqlParameter In aspParams

                'Validate the parameter name
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)

                If TypeOf Param.Value Is String Then
                    lstWhere.Add(QuotedColumnName(Param.ParameterName.Substring(1)) & " LIKE " & Param.ParameterName)
                Else
                    lstWhere.Add(QuotedColumnName(Param.ParameterName.Substring(1)) & " = " & Param.ParameterName)
                End If

            Next

            'If there are any parameters then add them to the SQL statement
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'Instantiate the connection
            scConnection = New SqlConnection(ApplicationVariables.gConnectionString)

            Using scConnection
                'Open the connection.
                scConnection.Open()

                'Create the command to run the sql statement agains the chosen connection
                scCommand = New SqlCommand(strSQL, scConnection)

                Using scCommand
                    'Add the parameters
                    scCommand.Parameters.AddRange(aspParams)

                    'Instantiate the data adapter that will be used to run the command and fill our dataset
                    sdaDataAdapter = New SqlDataAdapter(scCommand)

                    Using sdaDataAdapter

                        'Create the new, strongly-typed dataset object to hold the data.
                        dsiTransaction = New clsDsiTransaction

                        'Use the dataadapter to run the command and fill the strongly-typed dataset we just retrieved.
                        sdaDataAdapter.Fill(dsiTransaction, "iTransaction")

                    End Using 'sdaDataAdapter
                End Using 'scCommand
                'Close the connection. This will actually release it back to the pool for use elsewhere.
                scConnection.Close()
            End Using 'scConnection

            'Return the new data set, filled with rows, back to the calling function.
            Return dsiTransaction

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiTransaction.GetRecord: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Attempts to retrieve a datarow a clsDsrTransaction.
    ''' </summary>
    ''' <param name="scConnection">An existing SqlConnection</param>
    ''' <returns>A clsDsrTransaction object if successful,
    ''' or Nothing if not.</returns>
    ''' <remarks>This is a non-query method because we expect the send to be a member of an existing transaction so that all SQL is run as a unit.</remarks>
    Friend Shared Function GetDataRow(scConnection As SqlConnection) As clsDriTransaction

        ' Stays Nothing when the query finds no row. A failed query throws instead of returning
        ' Nothing.
        Dim dsrTransaction As clsDriTransaction = Nothing

        Dim strSQL As String
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dstTransaction As clsDbiTransaction.clsDtiTransaction

        Try

            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction]"

            ' The command runs on the caller's connection and never closes or disposes it, so its
            ' lifetime stays with the caller. If the connection is closed, Fill opens it for the
            ' read and closes it again.
            scCommand = New SqlCommand(strSQL, scConnection)

            Using scCommand

                sdaDataAdapter = New SqlDataAdapter(scCommand)

                Using sdaDataAdapter

                    dstTransaction = New clsDbiTransaction.clsDtiTransaction

                    Using dstTransaction

                        sdaDataAdapter.Fill(dstTransaction)

                        ' There is no WHERE or ORDER BY here, so the whole table is read. Which
                        ' row comes first is left to the server.
                        If dstTransaction.Rows.Count > 0 Then
                            ' Only the first row is kept and the rest are discarded with the
                            ' table's Using block. The returned row stays referenced after that
                            ' block ends.
                            dsrTransaction = CType(dstTransaction.Rows(0), clsDriTransaction)
                        End If

                    End Using 'dstTransaction
                End Using 'sdaDataAdapter
            End Using 'scCommand

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiTransaction.GetDataRow: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

        Return dsrTransaction

    End Function

    ''' <summary>
    ''' Equality filtering as in GetDataSet with parameters, run on the caller's connection. Returns
    ''' the first matching row, or Nothing when none match.
    ''' </summary>
    Friend Shared Function GetDataRow(scConnection As SqlConnection, ParamArray aspParams() As SqlParameter) As clsDriTransaction

        Dim dsrTransaction As clsDriTransaction = Nothing
        Dim strSQL As String      'The SQL statement to be used to access the data
        Dim scCommand As SqlCommand
        Dim sdaDataAdapter As SqlDataAdapter
        Dim dstTransaction As clsDbiTransaction.clsDtiTransaction
        Dim lstWhere As List(Of String) 'will hold the individual search predicates

        Try

            'Instantiate the search list
            lstWhere = New List(Of String)

            'Create the SQL statemement that we shall use to retrieve from the DB.
            strSQL = "SELECT " _
             & "[iTransactionID]" _
             & ", [iTransactionTypeID]" _
             & ", [iTransactionDate]" _
             & ", [iTransactionNote]" _
             & ", [iTransactionQuantity]" _
             & ", [ContactID]" _
             & ", [InventoryItemTrackingID]" _
             & " FROM [iTransaction]"

            'Add the parameters from the parameter array, if the exist, to the search predicate
            For Each Param As SqlParameter In aspParams

                'Validate the parameter name
                If Not Param.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & Param.ParameterName)

                lstWhere.Add(QuotedColumnName(Param.ParameterName.Substring(1)) & " = " & Param.ParameterName)

            Next

            'If there are any parameters then add them to the SQL statement
            If lstWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")
            End If

            'Create the command to run the sql statement agains the chosen connection
            scCommand = New SqlCommand(strSQL, scConnection)

            ' As in the other overloads, the caller's parameter objects become part of this
            ' command's collection. They cannot be reused in another command afterwards.
            Using scCommand
                'Add the parameters
                scCommand.Parameters.AddRange(aspParams)

                'Instantiate the data adapter that will be used to run the command and fill our dataset
                sdaDataAdapter = New SqlDataAdapter(scCommand)

                Using sdaDataAdapter

                    'Create the new, strongly-typed dataset object to hold the data.
                    dstTransaction = New clsDbiTransaction.clsDtiTransaction

                    Using dstTransaction

                        'Use the dataadapter to run the command and fill the strongly-typed dataset we just retrieved.
                        sdaDataAdapter.Fill(dstTransaction)

                        'Now, as this is a GetDataRow sub, we simply set our new row to the first row in the result set.
                        If dstTransaction.Rows.Count > 0 Then
                            ' With several matches only the first is returned. Without an ORDER
                            ' BY, which match that is depends on the server.
                            dsrTransaction = CType(dstTransaction.Rows(0), clsDriTransaction)
                        End If

                    End Using 'dstTransaction
                End Using 'sdaDataAdapter
            End Using 'scCommand

        Catch tae As Threading.ThreadAbortException
            Throw
        Catch ex As Exception

            Throw New ApplicationException("clsDbiTransaction.GetDataRow: Error retrieving data from table ""iTransaction"": " & ex.Message, ex)

        End Try

        Return dsrTransaction

    End Function

    'Returns the bracketed name of a column of the iTransaction table, matched without regard to case.
    Private Shared Function QuotedColumnName(strName As String) As String

        ' This list is the only set of names that can reach the SQL text through this function. It
        ' must be kept in step with the SELECT lists above: a column added there but not here can
        ' be read but cannot be filtered or sorted on.
        Dim astrColumns() As String = {"iTransactionID", "iTransactionTypeID", "iTransactionDate", "iTransactionNote", "iTransactionQuantity", "ContactID", "InventoryItemTrackingID"}

        For Each strColumn As String In astrColumns
            ' The match ignores case, but the returned name uses the casing from the list, so
            ' "contactid" becomes "[ContactID]".
            If String.Equals(strColumn, strName, StringComparison.OrdinalIgnoreCase) Then Return "[" & strColumn & "]"
        Next

        ' An unknown name stops the whole query. Every caller runs this inside its Try, so this
        ' exception reaches the caller as the inner exception of that method's own
        ' ApplicationException.
        Throw New ApplicationException("Unknown column name: " & strName)

    End Function

    'Builds an ORDER BY list from comma separated column names, each optionally followed by ASC or DESC.
    Private Shared Function BuildOrderByClause(strOrderBy As String) As String

        Dim lstTerms As New List(Of String)

        ' Each comma starts a new sort term. An empty string or a trailing comma gives an empty
        ' term, which fails the length check below. A Nothing argument fails here on Split and is
        ' wrapped by the caller's Catch.
        For Each strTerm As String In strOrderBy.Split(","c)

            ' Any run of spaces, tabs or line breaks separates the name from the direction, so "
            ' ContactID   desc " splits into exactly two parts.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)

            ' A term of only whitespace gives zero parts, and a term like "ContactID DESC x" gives
            ' three; both are rejected rather than passed through.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' Brackets are stripped and the name is re-bracketed from the column list, so
            ' "[ContactID]" and "ContactID" give the same result. Only a listed name is ever
            ' written into the clause.
            Dim strTermSQL As String = QuotedColumnName(astrParts(0).TrimStart("["c).TrimEnd("]"c))

            If astrParts.Length = 2 Then
                ' The direction is compared in upper case, so "desc" is accepted and written as
                ' "DESC".
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                strTermSQL &= " " & strDirection
            End If

            lstTerms.Add(strTermSQL)

        Next

        ' Example: "itransactiondate desc, [ContactID]" returns "[iTransactionDate] DESC,
        ' [ContactID]". A term with no direction keeps the server's default ascending order.
        Return Join(lstTerms.ToArray, ", ")

    End Function

#End Region 'Retrieve

End Class
