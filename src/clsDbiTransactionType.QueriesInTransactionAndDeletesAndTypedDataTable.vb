Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTransactionType


    '**********************************************************************************
    '   GetDataTable
    '**********************************************************************************


    ''' <summary>
    ''' This method uses a connection object and a transaction object to read records from the table 
    ''' &quot;iTransactionType&quot; into a strongly typed datatable and return that datatable to the
    ''' calling program.
    ''' </summary>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated datatable object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal lngiTransactionTypeID As Long) As clsDtiTransactionType

        Dim dtiTransactionType As clsDtiTransactionType
        Dim strSQLCmdText As String      'String to hold the command

        ' When stTransaction is given, it must belong to scConnection. If the connection has a
        ' pending transaction, stTransaction must be that transaction, because SqlClient refuses
        ' commands on such a connection that do not carry it. Fill opens a closed connection and
        ' closes it again, but leaves an open one open.
        Try
            'Define the SQLCommand text string

            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType] " & _
                "WHERE [iTransactionTypeID] = @iTransactionTypeID"


            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)

                ' The Long is sent as a bigint parameter.
                With cmdSQLCommand
                    'Add parameters to command object
                    .Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                End With


                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the datatable
                    dtiTransactionType = New clsDtiTransactionType

                    'Use the datadapter to fill the recordset for the datatable
                    sdaSQLDataAdapter.Fill(dtiTransactionType)

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            ' ThreadAbortException is rethrown unchanged, so callers see the abort itself rather
            ' than an ApplicationException. This catch has to stay above the general Exception
            ' catch, which would otherwise take it.
            Throw
        Catch exExcept As Exception
            ' Every other failure is wrapped with the method and table name, and the original is
            ' kept as InnerException. Callers see ApplicationException here, never a bare
            ' SqlException.
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        ' This line is reached only after a successful fill. No matching row gives an empty table,
        ' never Nothing.
        Return dtiTransactionType

    End Function

    ''' <summary>
    ''' This method uses a connection object and a transaction object to read records from the table 
    ''' &quot;iTransactionType&quot; into a strongly typed datatable and return that datatable to the
    ''' calling program.
    ''' </summary>
    ''' <param name="strOrderBy">Table columns to order datatable by</param>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated datatable object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
        ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal lngiTransactionTypeID As Long) As clsDtiTransactionType

        ' Builds the same single-ID query as GetDataTable, ordered by the checked sort terms.
        Dim dtiTransactionType As clsDtiTransactionType   'New strongly typed datatable (not NULL)
        Dim strSQLCmdText As String      'String to hold the command

        ' Same transaction and connection rules as GetDataTable. An invalid sort expression throws
        ' before the command is created.
        Try
            'Define the SQLCommand text string

            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType] " & _
                "WHERE [iTransactionTypeID] = @iTransactionTypeID " & _
                "ORDER BY " & GetOrderByClause(strOrderBy)


            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)

                With cmdSQLCommand
                    'Add parameters to command object
                    .Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                End With


                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the datatable
                    dtiTransactionType = New clsDtiTransactionType

                    'Use the datadapter to fill the recordset for the datatable
                    sdaSQLDataAdapter.Fill(dtiTransactionType)

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataTable: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        Return dtiTransactionType

    End Function

    '**********************************************************************************
    '   GetDataSet
    '**********************************************************************************


    ''' <summary>
    ''' This method uses a connection object and a transaction object to read records from the table 
    ''' &quot;iTransactionType&quot; into a strongly typed dataset and return that dataset to the
    ''' calling program.
    ''' </summary>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated dataset object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiTransactionType

        ' The table name passed to Fill must match the typed dataset's table. With a different
        ' name, Fill would add a new untyped table and leave the typed one empty.
        Dim dsiTransactionType As clsDsiTransactionType     'Declare the Dataset variable
        Dim strSQLCmdText As String      'String to hold the command

        Try
            'Define the SQLCommand text string

            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType]"


            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)

                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the dataset
                    dsiTransactionType = New clsDsiTransactionType

                    'Use the datadapter to fill the recordset for the dataset; add the table name to the mappings
                    sdaSQLDataAdapter.Fill(dsiTransactionType, "iTransactionType")

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        Return dsiTransactionType

    End Function

    ''' <summary>
    ''' This method uses a connection object and a transaction object to read records from the table 
    ''' &quot;iTransactionType&quot; into a strongly typed dataset and return that dataset to the
    ''' calling program.
    ''' </summary>
    ''' <param name="strOrderBy">Table columns to order datatable by</param>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated dataset object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
    ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDsiTransactionType

        ' Returns every row of iTransactionType, ordered by the checked sort terms.
        Dim dsiTransactionType As clsDsiTransactionType     'Declare the Dataset variable
        Dim strSQLCmdText As String      'String to hold the command

        Try
            'Define the SQLCommand text string

            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType] " & _
                "ORDER BY " & GetOrderByClause(strOrderBy)


            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)

                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the dataset
                    dsiTransactionType = New clsDsiTransactionType

                    'Use the datadapter to fill the recordset for the dataset; add the table name to the mappings
                    sdaSQLDataAdapter.Fill(dsiTransactionType, "iTransactionType")

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        Return dsiTransactionType

    End Function

    ''' <summary>
    ''' This method uses a connection object and a transaction object to read records from the table 
    ''' &quot;iTransactionType&quot; into a strongly typed dataset and return that dataset to the
    ''' calling program.
    ''' </summary>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated dataset object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType

        Dim dsiTransactionType As clsDsiTransactionType     'Declare the Dataset variable
        Dim strParams As List(Of String)
        Dim pspParam As SqlParameter    'SqlParameter to use as iterator
        Dim strSQLCmdText As String      'String to hold the command

        Try
            strParams = New List(Of String)

            'Build the SQLCommand text string from the parameters passed in 
            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType]"

            ' Each parameter's name doubles as the column name. "@iTransactionTypeNo" with value 5
            ' gives "[iTransactionTypeNo] = @iTransactionTypeNo". The part after the @ therefore
            ' has to be an existing column of iTransactionType, or SQL Server rejects the command.
            For Each pspParam In aspParams
                ' A name without the leading @ would not match a declared parameter. It is
                ' rejected before anything is sent to the server, and the catch below wraps the
                ' exception.
                If Not pspParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                ' Trim removes @ from both ends of the name; the bracketed remainder is used as
                ' the column.
                strParams.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
            Next

            ' Conditions are joined with AND. With no parameters there is no WHERE clause, and
            ' every row of the table is returned.
            If strParams.Count > 0 Then strSQLCmdText &= " WHERE " & Join(strParams.ToArray, " AND ")


            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)
                ' AddRange puts the caller's own SqlParameter objects into this command. A
                ' SqlParameter can belong to only one parameter collection at a time, so the same
                ' objects cannot be handed straight to another command.
                With cmdSQLCommand
                    'Add parameters to command object
                    .Parameters.AddRange(aspParams)

                End With

                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the dataset
                    dsiTransactionType = New clsDsiTransactionType

                    'Use the datadapter to fill the recordset for the dataset; add the table name to the mappings
                    sdaSQLDataAdapter.Fill(dsiTransactionType, "iTransactionType")

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        Return dsiTransactionType

    End Function

    ''' <summary>
    ''' This method uses a connection object and a transaction object to read records from the table 
    ''' &quot;iTransactionType&quot; based on search criteria into a strongly typed 
    ''' dataset and return that dataset to the calling program.
    ''' </summary>
    ''' <param name="strOrderBy">Table columns to order datatable by</param>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated dataset object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType

        Dim dsiTransactionType As clsDsiTransactionType     'Declare the Dataset variable
        Dim strParams As List(Of String)
        Dim pspParam As SqlParameter    'SqlParameter to use as iterator
        Dim strSQLCmdText As String      'String to hold the command

        Try
            strParams = New List(Of String)

            'Build the SQLCommand text string from the parameters passed in 
            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType]"

            ' Same rule as in GetDataSet: each parameter name, minus its @, is used as a column of
            ' iTransactionType.
            For Each pspParam In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                strParams.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
            Next

            If strParams.Count > 0 Then strSQLCmdText &= " WHERE " & Join(strParams.ToArray, " AND ")

            ' ORDER BY is appended after the WHERE clause. It is built before the command exists,
            ' so a bad sort expression throws before anything reaches the server.
            strSQLCmdText &= " ORDER BY " & GetOrderByClause(strOrderBy)

            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)
                With cmdSQLCommand
                    'Add parameters to command object
                    .Parameters.AddRange(aspParams)

                End With

                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the dataset
                    dsiTransactionType = New clsDsiTransactionType

                    'Use the datadapter to fill the recordset for the dataset; add the table name
                    'to the mappings
                    sdaSQLDataAdapter.Fill(dsiTransactionType, "iTransactionType")

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        Return dsiTransactionType

    End Function

    ''' <summary>
    ''' This method uses a connection object and a transaction object to read records from the table 
    ''' &quot;iTransactionType&quot; based on search criteria into a strongly typed 
    ''' dataset and return that dataset to the calling program.
    ''' </summary>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated dataset object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType

        Dim dsiTransactionType As clsDsiTransactionType     'Declare the Dataset variable
        Dim strParams As List(Of String)
        Dim pspParam As SqlParameter    'SqlParameter to use as iterator
        Dim strSQLCmdText As String      'String to hold the command

        Try
            strParams = New List(Of String)

            'Build the SQLCommand text string from the parameters passed in 
            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType]"

            ' Same name rule as GetDataSet; only the operator depends on the value's type.
            For Each pspParam In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                ' String values are compared with LIKE, so the caller puts the wildcards in the
                ' value. For example, "@iTransactionTypeDescription" = "Rec%" gives
                ' "[iTransactionTypeDescription] LIKE @iTransactionTypeDescription" and matches
                ' descriptions beginning with "Rec". A string with no % or _ matches only the
                ' whole value.
                If TypeOf pspParam.Value Is String Then
                    strParams.Add("[" & pspParam.ParameterName.Trim("@"c) & "] LIKE " & pspParam.ParameterName)
                Else
                    ' Any value that is not a String gets "=", including Nothing and DBNull.Value.
                    ' Under SQL Server's default ANSI_NULLS setting, "= NULL" matches no rows.
                    strParams.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
                End If
            Next

            If strParams.Count > 0 Then strSQLCmdText &= " WHERE " & Join(strParams.ToArray, " AND ")


            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)
                With cmdSQLCommand
                    'Add parameters to command object
                    .Parameters.AddRange(aspParams)

                End With

                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the dataset
                    dsiTransactionType = New clsDsiTransactionType

                    'Use the datadapter to fill the recordset for the dataset; add the table name to the mappings
                    sdaSQLDataAdapter.Fill(dsiTransactionType, "iTransactionType")

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        Return dsiTransactionType

    End Function

    ''' <summary>
    ''' This method uses a connection object and a transaction object to read records from the table 
    ''' &quot;iTransactionType&quot; based on search criteria into a strongly typed 
    ''' dataset and return that dataset to the calling program.
    ''' </summary>
    ''' <param name="strOrderBy">Table columns to order datatable by</param>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated dataset object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType

        Dim dsiTransactionType As clsDsiTransactionType     'Declare the Dataset variable
        Dim strParams As List(Of String)
        Dim pspParam As SqlParameter    'SqlParameter to use as iterator
        Dim strSQLCmdText As String      'String to hold the command

        Try
            strParams = New List(Of String)

            'Build the SQLCommand text string from the parameters passed in 
            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType]"

            ' Same name and operator rules as GetDataSetLike.
            For Each pspParam In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                If TypeOf pspParam.Value Is String Then
                    strParams.Add("[" & pspParam.ParameterName.Trim("@"c) & "] LIKE " & pspParam.ParameterName)
                Else
                    strParams.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
                End If
            Next

            If strParams.Count > 0 Then strSQLCmdText &= " WHERE " & Join(strParams.ToArray, " AND ")

            ' As in GetDataSetSort, the sort is checked and appended after the LIKE and =
            ' conditions. An invalid term stops the call before the query runs.
            strSQLCmdText &= " ORDER BY " & GetOrderByClause(strOrderBy)

            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)
                With cmdSQLCommand
                    'Add parameters to command object
                    .Parameters.AddRange(aspParams)

                End With

                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the dataset
                    dsiTransactionType = New clsDsiTransactionType

                    'Use the datadapter to fill the recordset for the dataset; add the table name to the mappings
                    sdaSQLDataAdapter.Fill(dsiTransactionType, "iTransactionType")

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        Return dsiTransactionType

    End Function

    ''' <summary>
    ''' This method uses a connection object and a transaction object to read records from the table 
    ''' &quot;iTransactionType&quot; based on the primary key into a strongly typed dataset and return
    ''' that dataset to the calling program.
    ''' </summary>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated dataset object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal lngiTransactionTypeID As Long) As clsDsiTransactionType

        ' Same query as GetDataTable, but the result is the typed dataset. An absent ID leaves its
        ' iTransactionType table empty.
        Dim dsiTransactionType As clsDsiTransactionType     'Declare the Dataset variable
        Dim strSQLCmdText As String      'String to hold the command

        Try
            'Define the SQLCommand text string

            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType] " & _
                "WHERE [iTransactionTypeID] = @iTransactionTypeID"


            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)

                With cmdSQLCommand
                    'Add parameters to command object
                    .Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                End With


                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the dataset
                    dsiTransactionType = New clsDsiTransactionType

                    'Use the datadapter to fill the recordset for the dataset
                    sdaSQLDataAdapter.Fill(dsiTransactionType, "iTransactionType")

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetDataSet: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        Return dsiTransactionType

    End Function

    '**********************************************************************************
    '   GetRecord
    '**********************************************************************************


    ''' <summary>
    ''' This method uses a connection object and a transaction object to read a record from the table 
    ''' &quot;iTransactionType&quot; based on the primary key into a strongly typed dataset and return 
    ''' that dataset to the calling program.
    ''' </summary>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated dataset object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal lngiTransactionTypeID As Long) As clsDsiTransactionType

        ' Returns the same query and result as GetDataSet by ID. The table may hold no rows if the
        ' ID is absent.
        Dim dsiTransactionType As clsDsiTransactionType    'New strongly typed dataset (not NULL)
        Dim strSQLCmdText As String      'String to hold the command

        Try
            'Define the SQLCommand text string

            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType] " & _
                "WHERE [iTransactionTypeID] = @iTransactionTypeID"


            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)

                With cmdSQLCommand
                    'Add parameters to command object
                    .Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                End With


                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the dataset
                    dsiTransactionType = New clsDsiTransactionType

                    'Use the datadapter to fill the recordset for the dataset
                    sdaSQLDataAdapter.Fill(dsiTransactionType, "iTransactionType")

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetRecord: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        Return dsiTransactionType

    End Function

    ''' <summary>
    ''' This method uses a connection object and a transaction object to read records from the table 
    ''' &quot;iTransactionType&quot; based on search criteria into a strongly typed dataset and return 
    ''' that dataset to the calling program.
    ''' </summary>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated dataset object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType

        ' Builds an equality filter from the parameters, as GetDataSet does.
        Dim dsiTransactionType As clsDsiTransactionType     'Declare the Dataset variable
        Dim strParams As List(Of String)
        Dim pspParam As SqlParameter    'SqlParameter to use as iterator
        Dim strSQLCmdText As String      'String to hold the command

        Try
            strParams = New List(Of String)

            'Build the SQLCommand text string from the parameters passed in 
            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType]"

            ' Same name rule as GetDataSet. With no parameters this returns every row, not a
            ' single record.
            For Each pspParam In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                strParams.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
            Next

            If strParams.Count > 0 Then strSQLCmdText &= " WHERE " & Join(strParams.ToArray, " AND ")


            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)
                With cmdSQLCommand
                    'Add parameters to command object
                    .Parameters.AddRange(aspParams)

                End With


                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the dataset
                    dsiTransactionType = New clsDsiTransactionType

                    'Use the datadapter to fill the recordset for the dataset; add the table name to the mappings
                    sdaSQLDataAdapter.Fill(dsiTransactionType, "iTransactionType")

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetRecord: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        Return dsiTransactionType

    End Function


    '**********************************************************************************
    '   GetRecordLike
    '**********************************************************************************


    ''' <summary>
    ''' This method uses a connection object and a transaction object to read records from the table 
    ''' &quot;iTransactionType&quot; based on search criteria into a strongly typed dataset and return 
    ''' that dataset to the calling program.
    ''' </summary>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <returns>A populated dataset object.</returns>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
        ByVal stTransaction As SqlTransaction, ByVal ParamArray aspParams() As SqlParameter) As clsDsiTransactionType

        Dim dsiTransactionType As clsDsiTransactionType     'Declare the Dataset variable
        Dim strParams As List(Of String)
        Dim pspParam As SqlParameter    'SqlParameter to use as iterator
        Dim strSQLCmdText As String      'String to hold the command

        Try
            strParams = New List(Of String)

            'Build the SQLCommand text string from the parameters passed in 
            strSQLCmdText = "SELECT " & _
                "[iTransactionTypeID], " & _
                "[iTransactionTypeNo], " & _
                "[iTransactionTypeDescription] " & _
                "FROM [iTransactionType]"

            ' Same name and operator rules as GetDataSetLike; the result goes into the same typed
            ' dataset as GetRecord.
            For Each pspParam In aspParams
                If Not pspParam.ParameterName.StartsWith("@") Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & pspParam.ParameterName)
                If TypeOf pspParam.Value Is String Then
                    strParams.Add("[" & pspParam.ParameterName.Trim("@"c) & "] LIKE " & pspParam.ParameterName)
                Else
                    strParams.Add("[" & pspParam.ParameterName.Trim("@"c) & "] = " & pspParam.ParameterName)
                End If
            Next

            If strParams.Count > 0 Then strSQLCmdText &= " WHERE " & Join(strParams.ToArray, " AND ")


            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)
                With cmdSQLCommand
                    'Add parameters to command object
                    .Parameters.AddRange(aspParams)

                End With

                'Initialize the dataadapter with the command object
                Using sdaSQLDataAdapter As New SqlDataAdapter(cmdSQLCommand)

                    'Instantiate the dataset
                    dsiTransactionType = New clsDsiTransactionType

                    'Use the datadapter to fill the recordset for the dataset; add the table name to the mappings
                    sdaSQLDataAdapter.Fill(dsiTransactionType, "iTransactionType")

                End Using
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.GetRecord: Error retrieving data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

        Return dsiTransactionType

    End Function

    '**********************************************************************************
    '   Delete
    '**********************************************************************************

    Friend Shared Sub Delete(ByVal lngiTransactionTypeID As Long)

        ' This overload opens its own connection from gConnectionString. The delete commits on its
        ' own and cannot join a caller's transaction. Deleting an ID that does not exist affects
        ' no rows and raises no error.
        Dim strSQLCmdText As String     'String to hold the commands

        'Define the SQLCommand text string
        strSQLCmdText = "DELETE FROM [iTransactionType] WHERE [iTransactionTypeID] = @iTransactionTypeID"

        Try
            'Instantiate the connection object
            Using cncSQLConnection As New SqlConnection(gConnectionString)
                ' ExecuteNonQuery needs an open connection; unlike Fill, it does not open one
                ' itself.
                cncSQLConnection.Open()

                'Initialize the command object
                Using cmdSQLCommand As New SqlCommand(strSQLCmdText, cncSQLConnection)

                    With cmdSQLCommand
                        'Add parameters to command parameter collection
                        .Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                        'Execute the query
                        .ExecuteNonQuery()

                    End With
                End Using

                'Close the connection object
                cncSQLConnection.Close()
            End Using

        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.Delete: Error deleting data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

    End Sub

    ''' <summary>
    ''' This method uses a connection object to delete a record from the table 
    ''' &quot;iTransactionType&quot;.
    ''' </summary>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <remarks>This method uses a connection object only.</remarks>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal lngiTransactionTypeID As Long)

        ' scConnection must already be open. The command carries no transaction, so on a
        ' connection with a pending transaction SqlClient throws InvalidOperationException. A
        ' missing ID deletes nothing and raises no error.
        Dim strSQLCmdText As String     'String to hold the commands

        'Define the SQLCommand text string
        strSQLCmdText = "DELETE FROM [iTransactionType] WHERE [iTransactionTypeID] = @iTransactionTypeID"

        Try
            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection)
                With cmdSQLCommand
                    'Add parameters to command parameter collection
                    .Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                    'Execute the query
                    .ExecuteNonQuery()


                End With
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.Delete: Error deleting data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

    End Sub

    ''' <summary>
    ''' This method uses a connection object and a transaction object to delete a record from the table 
    ''' &quot;iTransactionType&quot;.
    ''' </summary>
    ''' <param name="scConnection">A SQLClient connection object.</param>
    ''' <param name="stTransaction">A SQLClient transaction object.</param>
    ''' <remarks>The method contains both a connection object and a transaction object allowing the calling
    ''' program to wrap this call as part of a larger transaction.</remarks>
    Friend Shared Sub Delete(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, ByVal lngiTransactionTypeID As Long)

        ' The delete becomes part of stTransaction and is undone if the caller rolls back. Commit
        ' and rollback stay with the caller, and so does closing the connection.
        Dim strSQLCmdText As String     'String to hold the commands

        'Define the SQLCommand text string
        strSQLCmdText = "DELETE FROM [iTransactionType] WHERE [iTransactionTypeID] = @iTransactionTypeID"

        ' A delete refused by the database, for example because of a referencing row, arrives
        ' wrapped in ApplicationException. The caller's transaction is left for the caller to roll
        ' back.
        Try
            'Initialize the command object
            Using cmdSQLCommand As New SqlCommand(strSQLCmdText, scConnection, stTransaction)
                With cmdSQLCommand
                    'Add parameters to command parameter collection
                    .Parameters.AddWithValue("@iTransactionTypeID", lngiTransactionTypeID)

                    'Execute the query
                    .ExecuteNonQuery()

                End With
            End Using
        Catch exThread As System.Threading.ThreadAbortException
            Throw
        Catch exExcept As Exception
            Throw New ApplicationException("clsDbiTransactionType.Delete: Error deleting data from table ""iTransactionType"": " & _
                exExcept.Message, exExcept)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the ORDER BY list from the columns of &quot;iTransactionType&quot;, each optionally
    ''' followed by ASC or DESC.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String

        ' This list must stay in step with the SELECT lists above. A column that is not listed
        ' here cannot be sorted on, even if it is selected.
        Dim astrColumns() As String = {"iTransactionTypeID", "iTransactionTypeNo", "iTransactionTypeDescription"}
        Dim strTerms As New List(Of String)

        ' Each comma-separated item is one sort term. An empty expression, or a stray comma as in
        ' "iTransactionTypeNo,", gives an item with no words, and that item is rejected below. A
        ' caller that wants no ordering has to use an overload without strOrderBy. A Nothing
        ' expression fails on Split with a NullReferenceException, which the calling method wraps.
        For Each strItem As String In strOrderBy.Split(","c)
            ' Spaces, tabs and line breaks all separate the column from its direction, and a run
            ' of them counts as one separator.
            Dim astrParts() As String = strItem.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
                StringSplitOptions.RemoveEmptyEntries)
            ' A term is a column alone, or a column followed by one direction word. Three or more
            ' words, such as "iTransactionTypeNo DESC X", throw. The message quotes the whole
            ' expression, not just the term that failed.
            If astrParts.Length = 0 OrElse astrParts.Length > 2 Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' Brackets are stripped and the prefix "iTransactionType." is removed. So
            ' "[iTransactionType].[iTransactionTypeNo]", "iTransactionType.iTransactionTypeNo" and
            ' "iTransactionTypeNo" all reduce to the same name. The prefix check includes the dot,
            ' so "iTransactionTypeID" itself is never cut.
            Dim strColumn As String = astrParts(0).Replace("[", "").Replace("]", "")
            If strColumn.StartsWith("iTransactionType.", StringComparison.OrdinalIgnoreCase) Then _
                strColumn = strColumn.Substring("iTransactionType.".Length)
            ' The name is matched case-insensitively against the fixed column list, and the list's
            ' own spelling is what gets emitted. Only these three column names and ASC or DESC
            ' ever reach the command text; the caller's text is never copied into it.
            Dim strMatch As String = Array.Find(astrColumns, _
                Function(strName As String) String.Equals(strName, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then _
                Throw New ApplicationException("Invalid sort expression: " & strOrderBy)

            ' Worked example: "iTransactionTypeNo desc, [iTransactionTypeDescription]" becomes
            ' "[iTransactionTypeNo] DESC, [iTransactionTypeDescription]".
            Dim strTerm As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                If String.Equals(astrParts(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                    String.Equals(astrParts(1), "DESC", StringComparison.OrdinalIgnoreCase) Then
                    ' The direction is normalised to upper case. A term without a direction keeps
                    ' SQL Server's default of ascending.
                    strTerm &= " " & astrParts(1).ToUpperInvariant()
                Else
                    Throw New ApplicationException("Invalid sort expression: " & strOrderBy)
                End If
            End If
            strTerms.Add(strTerm)
        Next

        ' Terms keep the caller's order, so the first term is the primary sort key.
        Return Join(strTerms.ToArray, ", ")

    End Function

    Partial Friend Class clsDtiTransactionType
        Inherits TypedTableBase(Of clsDriTransactionType)

        ''' <summary>
        ''' Typed table filled by GetDataTable and GetDataTableSort; its rows are
        ''' clsDriTransactionType. These fields hold the three columns that the SELECT lists return.
        ''' </summary>
        Private m_dciTransactionTypeID As DataColumn
        Private m_dciTransactionTypeNo As DataColumn
        Private m_dciTransactionTypeDescription As DataColumn

        ''' <summary>
        ''' Row events use iTransactionTypeRowChangeEventHandler, so handlers receive the typed row.
        ''' </summary>
        Public Event iTransactionTypeRowChanging As iTransactionTypeRowChangeEventHandler

        Public Event iTransactionTypeRowChanged As iTransactionTypeRowChangeEventHandler

        Public Event iTransactionTypeRowDeleting As iTransactionTypeRowChangeEventHandler

        Public Event iTransactionTypeRowDeleted As iTransactionTypeRowChangeEventHandler

    End Class

End Class
