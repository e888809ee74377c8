Imports CyrofenInventoryBusinessFramework

Imports System.Data.SqlClient
Imports System.Text.RegularExpressions

Partial Friend NotInheritable Class clsDbiMYOBLogging


    ''' <summary>
    '''  Returns a DataSet filling the requested parameters like the Primary Key.  
    ''' </summary>
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDsiMYOBLogging

        ' Filters on any mix of columns, using LIKE for strings and "=" for everything else. The
        ' result may hold any number of rows.
        Try
            Dim lstParams As New List(Of String)       ' Empty list.

            Dim strSQL As String = _
             "SELECT " & _
              "[iMYOBLoggingID], " & _
              "[MYOBLoggingDate], " & _
              "[MYOBLoggingType], " & _
              "[MYOBLoggingCode], " & _
              "[MYOBLoggingDescription], " & _
              "[MYOBLoggingAmount], " & _
              "[MYOBLoggingUser], " & _
              "[MYOBLoggingError], " & _
              "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams   ' We build the WHERE clause from all the parameters passed to us.
                ' The parameter name does double duty. Trimmed of '@' it becomes the bracketed
                ' column name, and untrimmed it is the placeholder, so "@MYOBLoggingCode" gives
                ' "[MYOBLoggingCode] = @MYOBLoggingCode". A name that is not a column of
                ' iMYOBLogging fails on the server and arrives as the wrapped ApplicationException
                ' below.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values are compared with LIKE, so a caller can pass wildcards: "INV%"
                ' finds every value starting with INV. A string without % or _ acts as an equality
                ' test. Values of other types, such as Guid, Date or Decimal, use "=". A DBNull
                ' value gives "= NULL", which matches no row under the default ANSI_NULLS setting.
                If TypeOf spParam.Value Is String Then  ' Determine whether we use the "=" operator, or the "LIKE" operator.
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' With no parameters there is no WHERE clause, and every row of iMYOBLogging is
            ' returned.
            If lstParams.Count > 0 Then     ' If we built a WHERE clause, then add it to the SQL.
                ' Conditions are joined with AND, so every parameter must hold. Two parameters
                ' give "WHERE [a] LIKE @a AND [b] = @b".
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection)

                ' AddRange attaches the caller's own SqlParameter objects. A parameter can sit in
                ' only one parameter collection at a time, and disposing the command does not
                ' detach it, so each call needs fresh parameter instances.
                scmdSelectCommand.Parameters.AddRange(aspParams)    ' Add parameters to database command (if any were passed to us).

                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)
                    Dim dsDataSet As New clsDsiMYOBLogging        ' Create instance of DataSet to hold the records.
                    ' Fill opens the connection if it is closed and closes it again afterwards. A
                    ' connection that was already open is left open. The table name directs the
                    ' rows into the typed table of that name in the DataSet.
                    sdaDataAdapter.Fill(dsDataSet, "iMYOBLogging")       ' Fill DataSet.
                    Return dsDataSet     ' Return the detail record to the caller.
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            ' The original exception is kept as InnerException, so callers only ever catch
            ' ApplicationException here but can still reach the SQL error.
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & _
             ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    '''  Returns a DataSet filling the requested parameters like the Primary Key sorting by the order by parameter. 
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
     ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDsiMYOBLogging

        ' Works the same way as GetDataSetLike, but the sort list is required. A missing or
        ' invalid list throws instead of returning unsorted rows.
        Try
            Dim lstParams As New List(Of String)       ' Empty list.

            Dim strSQL As String = _
             "SELECT " & _
              "[iMYOBLoggingID], " & _
              "[MYOBLoggingDate], " & _
              "[MYOBLoggingType], " & _
              "[MYOBLoggingCode], " & _
              "[MYOBLoggingDescription], " & _
              "[MYOBLoggingAmount], " & _
              "[MYOBLoggingUser], " & _
              "[MYOBLoggingError], " & _
              "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams   ' We build the WHERE clause from all the parameters passed to us.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then  ' Determine whether we use the "=" operator, or the "LIKE" operator.
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstParams.Count > 0 Then     ' If we built a WHERE clause, then add it to the SQL.
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            ' strOrderBy goes into the SQL text itself, not into a parameter, so it must pass this
            ' check before the concatenation below. The exception thrown here is caught by the
            ' Catch below and reaches the caller wrapped in a second ApplicationException.
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            ' Add order by into the mix. 
            strSQL = strSQL & " ORDER BY " & strOrderBy

            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection)

                scmdSelectCommand.Parameters.AddRange(aspParams)    ' Add parameters to database command (if any were passed to us).

                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)
                    Dim dsDataSet As New clsDsiMYOBLogging        ' Create instance of DataSet to hold the records.
                    sdaDataAdapter.Fill(dsDataSet, "iMYOBLogging")       ' Fill DataSet.
                    Return dsDataSet     ' Return the detail record to the caller.
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & _
             ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    '''  Returns a DataSet of ONE record, corresponding to the primary key.
    ''' </summary>
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
     ByVal guidiMYOBLoggingID As Guid) As clsDsiMYOBLogging

        ' An unknown key gives a DataSet with an empty table, not an exception.
        Try
            Dim strSQL As String = _
             "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], " & _
             "[MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], " & _
             "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging] WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection)

                scmdSelectCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)
                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)

                    Dim dsDataSet As New clsDsiMYOBLogging        ' Create instance of DataSet to hold the records.
                    sdaDataAdapter.Fill(dsDataSet, "iMYOBLogging")       ' Fill DataSet.
                    Return dsDataSet     ' Return the detail record to the caller.

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & _
             ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    '''   Returns a DataSet and sorts according to strOrderBy.   
    ''' </summary>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection, _
     ByVal guidiMYOBLoggingID As Guid) As clsDsiMYOBLogging

        Try
            ' The check comes before the SQL is built because strOrderBy is concatenated into the
            ' text. A failure here is also rewrapped by the Catch below.
            If Not IsSafeOrderBy(strOrderBy) Then
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
            End If

            Dim strSQL As String = _
             "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], " & _
             "[MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], " & _
             "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging] WHERE [iMYOBLoggingID] = @iMYOBLoggingID ORDER BY " & _
             strOrderBy

            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection)

                scmdSelectCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)
                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)

                    Dim dsDataSet As New clsDsiMYOBLogging        ' Create instance of DataSet to hold the records.
                    sdaDataAdapter.Fill(dsDataSet, "iMYOBLogging")       ' Fill DataSet.
                    Return dsDataSet     ' Return the detail record to the caller.

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataSet: Error retrieving data from table ""iMYOBLogging"": " & _
             ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    '''   Returns a DataSet of ONE record corresponding to the primary key passed in.   
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
     ByVal guidiMYOBLoggingID As Guid) As clsDsiMYOBLogging

        ' Runs the same query as GetDataSet. An unknown key gives an empty table.
        Try
            Dim strSQL As String = _
             "SELECT [iMYOBLoggingID], [MYOBLoggingDate], [MYOBLoggingType], [MYOBLoggingCode], " & _
             "[MYOBLoggingDescription], [MYOBLoggingAmount], [MYOBLoggingUser], [MYOBLoggingError], " & _
             "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging] WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection)

                scmdSelectCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)
                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)

                    Dim dsDataSet As New clsDsiMYOBLogging        ' Create instance of DataSet to hold the records.
                    sdaDataAdapter.Fill(dsDataSet, "iMYOBLogging")       ' Fill DataSet.
                    Return dsDataSet     ' Return the detail record to the caller.

                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetRecord: Error retrieving data from table ""iMYOBLogging"": " & _
             ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    '''   Returns a DataSet of the records matching the parameters passed in.   
    ''' </summary>
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDsiMYOBLogging

        ' Unlike GetRecordLike, every value uses "=". Any % or _ in a string is therefore matched
        ' literally.
        Try
            Dim lstParams As New List(Of String)       ' Empty list.

            ' Define query to be run.
            Dim strSQL As String = _
             "SELECT " & _
              "[iMYOBLoggingID], " & _
              "[MYOBLoggingDate], " & _
              "[MYOBLoggingType], " & _
              "[MYOBLoggingCode], " & _
              "[MYOBLoggingDescription], " & _
              "[MYOBLoggingAmount], " & _
              "[MYOBLoggingUser], " & _
              "[MYOBLoggingError], " & _
              "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams   ' We build the WHERE clause from all the parameters passed to us.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Equality only, whatever the value's type.
                lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstParams.Count > 0 Then     ' If we built a WHERE clause, then add it to the SQL.
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection)

                scmdSelectCommand.Parameters.AddRange(aspParams)    ' Add parameters to database command (if any were passed to us).

                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)
                    Dim dsDataSet As New clsDsiMYOBLogging        ' Create instance of DataSet to hold the records.
                    sdaDataAdapter.Fill(dsDataSet, "iMYOBLogging")       ' Fill DataSet.
                    Return dsDataSet     ' Return the detail record to the caller.
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetRecord: Error retrieving data from table ""iMYOBLogging"": " & _
             ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    '''   Returns a DataSet 'LIKE' input parameters.  The parameters all generated from the table.
    ''' </summary>
    Friend Shared Function GetRecordLike(ByVal scConnection As SqlConnection, _
     ByVal ParamArray aspParams() As SqlParameter) As clsDsiMYOBLogging

        ' Builds the same WHERE clause as GetDataSetLike.
        Try
            Dim lstParams As New List(Of String)       ' Empty list.

            ' Define query to be run.
            Dim strSQL As String = _
             "SELECT " & _
              "[iMYOBLoggingID], " & _
              "[MYOBLoggingDate], " & _
              "[MYOBLoggingType], " & _
              "[MYOBLoggingCode], " & _
              "[MYOBLoggingDescription], " & _
              "[MYOBLoggingAmount], " & _
              "[MYOBLoggingUser], " & _
              "[MYOBLoggingError], " & _
              "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams   ' We build the WHERE clause from all the parameters passed to us.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then  ' Determine whether we use the "=" operator, or the "LIKE" operator.
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstParams.Count > 0 Then     ' If we built a WHERE clause, then add it to the SQL.
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection)

                scmdSelectCommand.Parameters.AddRange(aspParams)    ' Add parameters to database command (if any were passed to us).

                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)
                    Dim dsDataSet As New clsDsiMYOBLogging        ' Create instance of DataSet to hold the records.
                    sdaDataAdapter.Fill(dsDataSet, "iMYOBLogging")       ' Fill DataSet.

                    Return dsDataSet     ' Return the detail record to the caller.
                End Using
            End Using
        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetRecord: Error retrieving data from table ""iMYOBLogging"": " & _
             ex.Message, ex)
        End Try

    End Function


    ''' <summary>
    '''  Returns a DataRow 
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction) As clsDbiMYOBLogging.clsDriMYOBLogging

        ' Stays Nothing when the table holds no rows.
        Dim driRecord As clsDbiMYOBLogging.clsDriMYOBLogging = Nothing

        Try
            Dim strSQL As String = _
             "SELECT " & _
              "[iMYOBLoggingID], " & _
              "[MYOBLoggingDate], " & _
              "[MYOBLoggingType], " & _
              "[MYOBLoggingCode], " & _
              "[MYOBLoggingDescription], " & _
              "[MYOBLoggingAmount], " & _
              "[MYOBLoggingUser], " & _
              "[MYOBLoggingError], " & _
              "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging]"

            ' The transaction must be passed when the connection has an open local transaction,
            ' because SqlClient refuses to run a command on such a connection without it. Nothing
            ' is accepted when no transaction is open.
            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection, stTransaction)

                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)
                    Using dtTable As New clsDbiMYOBLogging.clsDtiMYOBLogging
                        sdaDataAdapter.Fill(dtTable)
                        ' There is no ORDER BY, so SQL Server fixes no order, and which row comes
                        ' first may differ between calls. The whole table is read before the first
                        ' row is taken. The cast relies on clsDtiMYOBLogging creating
                        ' clsDriMYOBLogging rows; any other row type raises InvalidCastException,
                        ' which is wrapped below.
                        If dtTable.Rows.Count > 0 Then driRecord = DirectCast(dtTable.Rows(0), clsDriMYOBLogging)
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            Throw New ApplicationException("clsDbiMYOBLogging.GetDataRow: Error retrieving data from table ""iMYOBLogging"": " & _
             ex.Message, ex)
        End Try

        ' Callers must allow for Nothing when no row was found.
        Return driRecord        ' Return our DataRow to the caller.
    End Function
    ''' <summary>
    '''  Returns a DataRow.  This is the equiv to using the 'get data set'and doing fill then finding row 
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
    ByVal ParamArray aspParams() As SqlParameter) As clsDbiMYOBLogging.clsDriMYOBLogging


        ' Stays Nothing when no row matches.
        Dim driRecord As clsDbiMYOBLogging.clsDriMYOBLogging = Nothing
        Try
            Dim lstParams As New List(Of String)       ' Empty list.

            ' Define query to be run.
            Dim strSQL As String = _
             "SELECT " & _
              "[iMYOBLoggingID], " & _
              "[MYOBLoggingDate], " & _
              "[MYOBLoggingType], " & _
              "[MYOBLoggingCode], " & _
              "[MYOBLoggingDescription], " & _
              "[MYOBLoggingAmount], " & _
              "[MYOBLoggingUser], " & _
              "[MYOBLoggingError], " & _
              "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams   ' We build the WHERE clause from all the parameters passed to us.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Equality only. With no parameters every row qualifies and the first one read is
                ' returned.
                lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If lstParams.Count > 0 Then     ' If we built a WHERE clause, then add it to the SQL.
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdSelectCommand.Parameters.AddRange(aspParams)    ' Add parameters to database command (if any were passed to us).
                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)
                    Using dtTable As New clsDbiMYOBLogging.clsDtiMYOBLogging
                        sdaDataAdapter.Fill(dtTable)
                        ' Only the first match is returned when several rows match. The rest are
                        ' dropped, and without an ORDER BY which one comes first is not fixed.
                        If dtTable.Rows.Count > 0 Then
                            driRecord = DirectCast(dtTable.Rows(0), clsDriMYOBLogging)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            Throw New ApplicationException( _
    "clsDbiMYOBLogging.GetDataRow: Error retrieving data from table ""iMYOBLogging"": " & _
     ex.Message, ex)
        End Try

        Return driRecord        ' Return our DataRow to the caller.
    End Function

    ''' <summary>
    '''  Returns a DataRow 'LIKE' input parameters.  The parameters all generated from the table.
    ''' </summary>
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
        ByVal ParamArray aspParams() As SqlParameter) As clsDbiMYOBLogging.clsDriMYOBLogging

        ' Stays Nothing when no row matches.
        Dim driRecord As clsDbiMYOBLogging.clsDriMYOBLogging = Nothing
        Try
            Dim lstParams As New List(Of String)       ' Empty list.

            ' Define query to be run.
            Dim strSQL As String = _
             "SELECT " & _
              "[iMYOBLoggingID], " & _
              "[MYOBLoggingDate], " & _
              "[MYOBLoggingType], " & _
              "[MYOBLoggingCode], " & _
              "[MYOBLoggingDescription], " & _
              "[MYOBLoggingAmount], " & _
              "[MYOBLoggingUser], " & _
              "[MYOBLoggingError], " & _
              "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging]"

            For Each spParam As SqlParameter In aspParams   ' We build the WHERE clause from all the parameters passed to us.
                If spParam.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException( _
                     "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' String values may carry % or _ wildcards, so several rows can match. Only the
                ' first one read is returned.
                If TypeOf spParam.Value Is String Then  ' Determine whether we use the "=" operator, or the "LIKE" operator.
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstParams.Count > 0 Then     ' If we built a WHERE clause, then add it to the SQL.
                strSQL &= " WHERE " & Join(lstParams.ToArray, " AND ")
            End If

            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                scmdSelectCommand.Parameters.AddRange(aspParams)    ' Add parameters to database command (if any were passed to us).
                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)
                    Using dtTable As New clsDbiMYOBLogging.clsDtiMYOBLogging
                        sdaDataAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            driRecord = DirectCast(dtTable.Rows(0), clsDriMYOBLogging)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            Throw New ApplicationException( _
    "clsDbiMYOBLogging.GetDataRow: Error retrieving data from table ""iMYOBLogging"": " & _
     ex.Message, ex)
        End Try

        Return driRecord        ' Return our DataRow to the caller.
    End Function

    ''' <summary>
    '''   Returns a DataRow according to the primary key.  Can be derived from querying the set object. 
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, ByVal stTransaction As SqlTransaction, _
      ByVal guidiMYOBLoggingID As Guid) As clsDbiMYOBLogging.clsDriMYOBLogging

        ' Stays Nothing when no row has the key.
        Dim driRecord As clsDbiMYOBLogging.clsDriMYOBLogging = Nothing

        Try
            Dim strSQL As String = _
             "SELECT " & _
              "[iMYOBLoggingID], " & _
              "[MYOBLoggingDate], " & _
              "[MYOBLoggingType], " & _
              "[MYOBLoggingCode], " & _
              "[MYOBLoggingDescription], " & _
              "[MYOBLoggingAmount], " & _
              "[MYOBLoggingUser], " & _
              "[MYOBLoggingError], " & _
              "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging] " & _
             "WHERE [iMYOBLoggingID] = @iMYOBLoggingID"

            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers uniqueidentifier from the Guid, so the comparison needs no
                ' conversion.
                scmdSelectCommand.Parameters.AddWithValue("@iMYOBLoggingID", guidiMYOBLoggingID)
                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)
                    Using dtTable As New clsDbiMYOBLogging.clsDtiMYOBLogging
                        sdaDataAdapter.Fill(dtTable)
                        If dtTable.Rows.Count > 0 Then
                            driRecord = DirectCast(dtTable.Rows(0), clsDriMYOBLogging)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            Throw New ApplicationException( _
    "clsDbiMYOBLogging.GetDataRow: Error retrieving data from table ""iMYOBLogging"": " & _
     ex.Message, ex)
        End Try

        Return driRecord        ' Return our DataRow to the caller.
    End Function

    ''' <summary>
    '''   Returns a DataTable with all records 
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
      ByVal stTransaction As SqlTransaction) As clsDbiMYOBLogging.clsDtiMYOBLogging

        Try
            Dim strSQL As String = _
             "SELECT " & _
              "[iMYOBLoggingID], " & _
              "[MYOBLoggingDate], " & _
              "[MYOBLoggingType], " & _
              "[MYOBLoggingCode], " & _
              "[MYOBLoggingDescription], " & _
              "[MYOBLoggingAmount], " & _
              "[MYOBLoggingUser], " & _
              "[MYOBLoggingError], " & _
              "[MYOBLoggingReceivedItemID] " & _
             "FROM [iMYOBLogging]"

            Using scmdSelectCommand As New SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaDataAdapter As New SqlDataAdapter(scmdSelectCommand)
                    ' The table is not in a Using block because it is returned. The caller takes
                    ' ownership of it.
                    Dim dtTable As New clsDbiMYOBLogging.clsDtiMYOBLogging
                    sdaDataAdapter.Fill(dtTable)
                    Return dtTable      ' Return our DataTable to the caller.
                End Using
            End Using

        Catch exThreadAbort As Threading.ThreadAbortException
            Throw  ' Rethrow so that the framework handles it.
        Catch ex As Exception
            Throw New ApplicationException( _
    "clsDbiMYOBLogging.GetDataTable: Error retrieving data from table ""iMYOBLogging"": " & _
     ex.Message, ex)
        End Try

    End Function

End Class
