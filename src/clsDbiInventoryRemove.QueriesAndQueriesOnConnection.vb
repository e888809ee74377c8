#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports "

Imports System.Data
Imports System.Data.SqlClient

#End Region

#Region " clsDbiInventoryRemove "

''' -----------------------------------------------------------------------------
''' <summary>
''' Business Framework.
''' </summary>
''' -----------------------------------------------------------------------------
Partial Friend NotInheritable Class clsDbiInventoryRemove

#Region " Public Methods "

#Region " GetDataSet "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get DataSet from table.
    ''' </summary>
    ''' <param name="lngInventoryRemoveID">
    ''' Database field of type "bigint", Not Null.
    ''' </param>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal lngInventoryRemoveID As Long) As clsDsiInventoryRemove

        ' Assigned only inside the Try, and any failure throws, so the Return below always has a
        ' DataSet.
        Dim dsInventoryRemove As clsDsiInventoryRemove

        Try

            'Build SQL SELECT statement.
            Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"

            'Open connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Opened here and closed when the Using block ends, even when Fill throws.
                scConnection.Open()

                'Build SQL SELECT command.
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    'Add parameters.
                    scCommand.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)

                    'Fill DataSet via table adapter.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        ' A new typed DataSet on each call; the caller owns it.
                        dsInventoryRemove = New clsDsiInventoryRemove

                        ' Rows go into the DataSet table named "iInventoryRemove". This name must
                        ' match the typed table, or Fill adds a separate untyped table. An unknown
                        ' ID leaves the table empty; the DataSet is still returned.
                        sdaDataAdapter.Fill(dsInventoryRemove, "iInventoryRemove")

                    End Using

                End Using

                'Close connection.
                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            ' An abort is rethrown as it is, so it is not wrapped in an ApplicationException
            ' below.
            Throw

        Catch ex As Exception

            ' Every other failure is wrapped with the method and table names, and the original
            ' stays as the inner exception.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

        'Return table's DataSet.
        Return dsInventoryRemove

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get DataSet from table.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal lngInventoryRemoveID As Long) As clsDsiInventoryRemove

        ' Only rows with the given ID are read; the sort order is applied to that result.
        Dim dsInventoryRemove As clsDsiInventoryRemove

        'Build SQL SELECT statement.
        Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"

        ' The sort clause is built inside the Try, so an invalid sort order reaches the caller
        ' wrapped in the ApplicationException below, with the sort error as its inner exception.
        Try

            'Append the sort clause, built from the table's own columns.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            'Open connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                'Build SQL SELECT command.
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    'Add parameters.
                    scCommand.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)

                    'Fill DataSet via table adapter.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        dsInventoryRemove = New clsDsiInventoryRemove

                        sdaDataAdapter.Fill(dsInventoryRemove, "iInventoryRemove")

                    End Using

                End Using

                'Close connection.
                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

        'Return table's DataSet.
        Return dsInventoryRemove

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get one record from table.
    ''' </summary>
    ''' <returns>
    ''' DataSet containing the record.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal lngInventoryRemoveID As Long) As clsDsiInventoryRemove

        ' Same query as GetDataSet by ID; an unknown ID gives an empty table, not Nothing.
        Dim dsInventoryRemove As clsDsiInventoryRemove

        'Build SQL SELECT statement.
        Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"

        Try

            'Open connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                'Build SQL SELECT command.
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    'Add parameters.
                    scCommand.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)

                    'Fill DataSet via table adapter.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        dsInventoryRemove = New clsDsiInventoryRemove

                        ' The table name must match the typed table, as in GetDataSet.
                        sdaDataAdapter.Fill(dsInventoryRemove, "iInventoryRemove")

                    End Using

                End Using

                'Close connection.
                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetRecord: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

        'Return table's DataSet.
        Return dsInventoryRemove

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <overloads>Overloads Friend Shared Function GetRecord(ByVal ParamArray) As clsDsiInventoryRemove</overloads>
    ''' <summary>
    ''' Get one or more record(s) matching given parameters ("=") from table.
    ''' </summary>
    ''' <param name="aspParams">
    ''' Array of parameters on which to perform the WHERE clause.
    ''' </param>
    ''' <returns>
    ''' A DataSet containing the record(s) matching the given parameters.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryRemove

        Dim dsInventoryRemove As clsDsiInventoryRemove

        'Build SQL SELECT statement.
        Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

        ' The SqlParameter objects passed in are added to this call's command, and a SqlParameter
        ' already held by one command's collection cannot be added to another, so pass new
        ' instances on each call.
        Try

            'Build WHERE clause based on given parameters.
            Dim lstWhere As New List(Of String)
            ' Each parameter name without its "@" is used as the column name, so
            ' "@InventoryRemoveJobNo" gives "[InventoryRemoveJobNo] = @InventoryRemoveJobNo". The
            ' name must match a column of iInventoryRemove or the server rejects the query.
            ' Conditions are joined with AND; with no parameters there is no WHERE and every row
            ' is returned.
            For Each pmParam As SqlParameter In aspParams

                'Make sure parameter name is valid.
                If (Not pmParam.ParameterName.StartsWith("@")) Then
                    ' The same name serves as column and placeholder, so without the leading "@"
                    ' the text after "=" would not be a parameter.
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & pmParam.ParameterName)
                End If

                'Add WHERE clause for parameter.
                lstWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] = " & _
                             pmParam.ParameterName)

            Next

            'Add SQL WHERE to SQL SELECT statement.
            If (lstWhere.Count > 0) Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Open connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                'Build SQL SELECT command.
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    'Add parameters.
                    scCommand.Parameters.AddRange(aspParams)

                    'Fill DataSet via table adapter.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        dsInventoryRemove = New clsDsiInventoryRemove

                        ' An empty result still returns the DataSet, with no rows in the table.
                        sdaDataAdapter.Fill(dsInventoryRemove, "iInventoryRemove")

                    End Using

                End Using

                'Close connection.
                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetRecord: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

        'Return table's DataSet.
        Return dsInventoryRemove

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <overloads>Overloads Friend Shared Function GetRecordLike(ByVal ParamArray) As clsDsiInventoryRemove</overloads>
    ''' <summary>
    ''' Get one or more record(s) matching given parameters using "LIKE" opperator
    ''' for fields of type string.
    ''' </summary>
    ''' <param name="aspParams">
    ''' Array of parameters on which to perform the WHERE clause.
    ''' </param>
    ''' <returns>
    ''' DataSet containing the record(s) matching the given parameters.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetRecordLike(ByVal ParamArray aspParams() As SqlParameter) As clsDsiInventoryRemove

        Dim dsInventoryRemove As clsDsiInventoryRemove

        'Build SQL SELECT statement.
        Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

        ' The same rules on parameter names and reuse of SqlParameter objects as in GetRecord
        ' apply here.
        Try

            'Build WHERE clause based on given parameters.
            Dim lstWhere As New List(Of String)
            ' String values are compared with LIKE, so the caller supplies any wildcards in the
            ' value; "%pump%" matches any text containing "pump", while a value without wildcards
            ' must match the whole field. Values of any other type, DBNull included, are compared
            ' with "=". Column names come from parameter names as in GetRecord.
            For Each pmParam As SqlParameter In aspParams

                'Make sure parameter name is valid.
                If (Not pmParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & pmParam.ParameterName)
                End If

                'Add WHERE clause for parameter.
                If (TypeOf pmParam.Value Is String) Then
                    'LIKE can only be used on strings.
                    lstWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                 pmParam.ParameterName)
                Else
                    'Anything else must use "=".
                    lstWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] = " & _
                                 pmParam.ParameterName)
                End If

            Next

            'Add SQL WHERE to SQL SELECT statement.
            If (lstWhere.Count > 0) Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Open connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                scConnection.Open()

                'Build SQL SELECT command.
                Using scCommand As New SqlCommand(strSQL, scConnection)

                    'Add parameters.
                    scCommand.Parameters.AddRange(aspParams)

                    'Fill DataSet via table adapter.
                    Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                        dsInventoryRemove = New clsDsiInventoryRemove

                        sdaDataAdapter.Fill(dsInventoryRemove, "iInventoryRemove")

                    End Using

                End Using

                'Close connection.
                scConnection.Close()

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetRecord: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

        'Return table's DataSet.
        Return dsInventoryRemove

    End Function

#End Region

#Region " GetDataRow "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get first data row from table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' SqlConnection to be used.  Must be open.
    ''' </param>
    ''' <returns>
    ''' DataRow containing the data row.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection) As clsDriInventoryRemove

        ' Stays Nothing when the query returns no rows, so callers must check for Nothing.
        Dim driInventoryRemove As clsDriInventoryRemove = Nothing

        'Build SQL SELECT statement.
        Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

        ' The caller owns scConnection; it must already be open and is neither opened nor closed
        ' here.
        Try

            'Build SQL SELECT command.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'Fill DataTable via data adapter.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    ' The DirectCast below needs rows of type clsDriInventoryRemove; any other row
                    ' type throws and is wrapped below.
                    Using dtInventoryRemove As New clsDtiInventoryRemove

                        ' No ORDER BY is given, so which row comes first is up to the server.
                        sdaDataAdapter.Fill(dtInventoryRemove)

                        'Make sure we have at least one row.
                        If (dtInventoryRemove.Rows.Count > 0) Then

                            'Get InventoryRemove from first DataRow.
                            driInventoryRemove = DirectCast(dtInventoryRemove.Rows(0), clsDriInventoryRemove)

                        End If

                    End Using

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataRow: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

        'Return the DataRow.
        Return driInventoryRemove

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get first data row matching given parameters ("=") from table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' SqlConnection to be used.  Must be open.
    ''' </param>
    ''' <param name="aspParams">
    ''' Array of parameters on which to perform the WHERE clause.
    ''' </param>
    ''' <returns>
    ''' DataRow containing the first data row matching the given parameters.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryRemove

        ' Stays Nothing when no row matches the parameters.
        Dim driInventoryRemove As clsDriInventoryRemove = Nothing

        'Build SQL SELECT statement.
        Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

        Try

            'Build WHERE clause based on given parameters.
            Dim lstWhere As New List(Of String)
            ' Column names come from parameter names, as in GetRecord; with no parameters the
            ' first row of the whole table is returned.
            For Each pmParam As SqlParameter In aspParams

                'Make sure parameter name is valid.
                If (Not pmParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & pmParam.ParameterName)
                End If

                'Add WHERE clause for parameter.
                lstWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] = " & _
                             pmParam.ParameterName)

            Next

            'Add SQL WHERE to SQL SELECT statement.
            If (lstWhere.Count > 0) Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Build SQL SELECT command.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'Add parameters.
                scCommand.Parameters.AddRange(aspParams)

                'Fill DataTable via data adapter.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    Using dtInventoryRemove As New clsDtiInventoryRemove

                        ' When several rows match, only the first one read is returned.
                        sdaDataAdapter.Fill(dtInventoryRemove)

                        'Make sure we have at least one row.
                        If (dtInventoryRemove.Rows.Count > 0) Then

                            'Get InventoryRemove from first DataRow.
                            driInventoryRemove = DirectCast(dtInventoryRemove.Rows(0), clsDriInventoryRemove)

                        End If

                    End Using

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataRow: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

        'Return the DataRow.
        Return driInventoryRemove

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get one or more record(s) matching given parameters using "LIKE" opperator
    ''' for fields of type string.
    ''' </summary>
    ''' <param name="scConnection">
    ''' SqlConnection to be used.  Must be open.
    ''' </param>
    ''' <param name="aspParams">
    ''' Array of parameters on which to perform the WHERE clause.
    ''' </param>
    ''' <returns>
    ''' DataRow containing the first data row matching the given parameters.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataRowLike(ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As clsDriInventoryRemove

        ' Stays Nothing when no row matches the parameters.
        Dim driInventoryRemove As clsDriInventoryRemove = Nothing

        'Build SQL SELECT statement.
        Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

        Try

            'Build WHERE clause based on given parameters.
            Dim lstWhere As New List(Of String)
            ' LIKE is used for string values and "=" for all others, as in GetRecordLike.
            For Each pmParam As SqlParameter In aspParams

                'Make sure parameter name is valid.
                If (Not pmParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & pmParam.ParameterName)
                End If

                'Add WHERE clause for parameter.
                If (TypeOf pmParam.Value Is String) Then
                    'LIKE can only be used on strings.
                    lstWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] LIKE " & _
                                 pmParam.ParameterName)
                Else
                    'Anything else must use "=".
                    lstWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] = " & _
                                 pmParam.ParameterName)
                End If

            Next

            'Add SQL WHERE to SQL SELECT statement.
            If (lstWhere.Count > 0) Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Build SQL SELECT command.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'Add parameters.
                scCommand.Parameters.AddRange(aspParams)

                'Fill DataTable via data adapter.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    Using dtInventoryRemove As New clsDtiInventoryRemove

                        ' When several rows match, only the first one read is returned.
                        sdaDataAdapter.Fill(dtInventoryRemove)

                        'Make sure we have at least one row.
                        If (dtInventoryRemove.Rows.Count > 0) Then

                            'Get InventoryRemove from first DataRow.
                            driInventoryRemove = DirectCast(dtInventoryRemove.Rows(0), clsDriInventoryRemove)

                        End If

                    End Using

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataRow: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

        'Return the DataRow.
        Return driInventoryRemove

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get the DataRow with a primary ID of lngInventoryRemoveID.
    ''' </summary>
    ''' <param name="scConnection">
    ''' SqlConnection to be used.  Must be open.
    ''' </param>
    ''' <param name="lngInventoryRemoveID">
    ''' Database field of type "bigint", Not Null.
    ''' </param>
    ''' <returns>
    ''' DataRow containing the row.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal scConnection As SqlConnection, _
                                      ByVal lngInventoryRemoveID As Long) As clsDriInventoryRemove

        ' Stays Nothing when no row has this ID.
        Dim driInventoryRemove As clsDriInventoryRemove = Nothing

        'Build SQL SELECT statement.
        Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"

        Try

            'Build SQL SELECT command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' A Long value gives a bigint parameter, matching the column type.
                scCommand.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)

                'Fill DataTable via data adapter.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    Using dtInventoryRemove As New clsDtiInventoryRemove

                        sdaDataAdapter.Fill(dtInventoryRemove)

                        'Make sure we have at least one row.
                        If (dtInventoryRemove.Rows.Count > 0) Then

                            'Get InventoryRemove from first DataRow.
                            driInventoryRemove = DirectCast(dtInventoryRemove.Rows(0), clsDriInventoryRemove)

                        End If

                    End Using

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataRow: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

        'Return the DataRow.
        Return driInventoryRemove

    End Function

#End Region

#Region " GetDataTable "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Get a strongly typed data table.
    ''' </summary>
    ''' <param name="scConnection">
    ''' SqlConnection to be used.  Must be open.
    ''' </param>
    ''' <returns>
    ''' clsDtiInventoryRemove containing the data.
    ''' </returns>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection) As clsDbiInventoryRemove.clsDtiInventoryRemove

        'Build SQL SELECT statement.
        Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

        ' The caller owns scConnection; it must already be open and is not closed here.
        Try

            'Build SQL SELECT command.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'Fill DataTable via data adapter.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    ' Not in a Using block, because the table is handed to the caller, who owns
                    ' it.
                    Dim dtInventoryRemove As New clsDtiInventoryRemove

                    ' With no rows the table is returned empty, not Nothing.
                    sdaDataAdapter.Fill(dtInventoryRemove)

                    ' Returning here still disposes the adapter and command as their Using blocks
                    ' end.
                    Return dtInventoryRemove

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Gets every row of the table, sorted by strOrderBy, a comma separated list of column names
    ''' each optionally followed by ASC or DESC. scConnection must be open and is not closed here.
    ''' </summary>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As SqlConnection) As clsDbiInventoryRemove.clsDtiInventoryRemove

        'Build SQL SELECT statement.
        Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

        ' An invalid sort order fails here, before any command is sent, and is wrapped like any
        ' other error.
        Try

            'Append the sort clause, built from the table's own columns.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)

            'Build SQL SELECT command.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'Fill DataTable via data adapter.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    ' Handed to the caller, who owns it.
                    Dim dtInventoryRemove As New clsDtiInventoryRemove

                    sdaDataAdapter.Fill(dtInventoryRemove)

                    Return dtInventoryRemove

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

    End Function

    ''' <summary>
    ''' Gets all rows whose columns equal the given parameters. With no parameters every row is
    ''' returned. scConnection must be open and is not closed here.
    ''' </summary>
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal ParamArray aspParams() As SqlParameter) As clsDbiInventoryRemove.clsDtiInventoryRemove

        'Build SQL SELECT statement.
        Dim strSQL As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

        Try

            'Build WHERE clause based on given parameters.
            Dim lstWhere As New List(Of String)
            ' Column names come from parameter names, as in GetRecord.
            For Each pmParam As SqlParameter In aspParams

                'Make sure parameter name is valid.
                If (Not pmParam.ParameterName.StartsWith("@")) Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & pmParam.ParameterName)
                End If

                'Add WHERE clause for parameter.
                lstWhere.Add("[" & pmParam.ParameterName.Trim("@"c) & "] = " & _
                             pmParam.ParameterName)

            Next

            'Add SQL WHERE to SQL SELECT statement.
            If (lstWhere.Count > 0) Then strSQL &= " WHERE " & Join(lstWhere.ToArray, " AND ")

            'Build SQL SELECT command.
            Using scCommand As New SqlCommand(strSQL, scConnection)

                'Add parameters.
                scCommand.Parameters.AddRange(aspParams)

                'Fill DataTable via data adapter.
                Using sdaDataAdapter As New SqlDataAdapter(scCommand)

                    Dim dtInventoryRemove As New clsDtiInventoryRemove

                    ' With no matching rows the table is returned empty, not Nothing.
                    sdaDataAdapter.Fill(dtInventoryRemove)

                    Return dtInventoryRemove

                End Using

            End Using

        Catch ex As Threading.ThreadAbortException

            Throw

        Catch ex As Exception

            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: " & _
                                           "Error retrieving data from table " & _
                                           """iInventoryRemove"": " & _
                                           ex.Message, ex)

        End Try

    End Function

#End Region

#Region " Private Methods "


#End Region

#End Region

End Class

#End Region
