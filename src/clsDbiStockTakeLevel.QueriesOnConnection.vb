Partial Friend NotInheritable Class clsDbiStockTakeLevel

    ''' <summary>
    '''     Retrieve a data row from the table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <param name="aspParams">A list of SqlParameters used to search the table.</param>
    ''' <returns>Returns the requested data as a clsDriStockTakeLevel object.</returns>
    ''' <remarks>
    '''     aspParams may be formatted as:
    '''         "[FieldName]  = @[FieldName]"
    '''         "[FieldName] LIKE @[FieldName]"
    ''' </remarks>
    Friend Shared Function GetDataRowLike(ByVal scConnection As _
     System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As _
     System.Data.SqlClient.SqlParameter) As clsDriStockTakeLevel
        ' This stays Nothing when no row matches, so callers must check it before use.
        Dim clsReturn As clsDriStockTakeLevel = Nothing
        Dim csSearch As List(Of String)

        Try
            ' Each parameter adds one condition. A String value uses LIKE so the caller's
            ' wildcards apply: a value of "AB%" matches every entry starting with AB. Any other
            ' type, including DBNull, uses "=".
            csSearch = New List(Of String)()

            'Determine SQL
            Dim strSQL As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel]"

            'Check for parameters
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

                ' The name without its "@" becomes the column name, so "@InventoryID" gives
                ' "[InventoryID] LIKE @InventoryID" or "[InventoryID] = @InventoryID". The name
                ' must therefore match a column exactly.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If

                'Add search parameter
                If TypeOf spParam.Value Is String Then
                    'This is a string field, used LIKE
                    csSearch.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                     spParam.ParameterName)
                Else
                    'No wildcards
                    csSearch.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                     spParam.ParameterName)
                End If

            Next

            'Incorporate parameters
            If csSearch.Count > 0 Then
                ' Conditions are joined with AND, so a row must meet all of them. With no
                ' parameters no WHERE is added and every row is read.
                strSQL &= " WHERE " & Join(csSearch.ToArray(), " AND ")
            End If

            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                ' The same array builds the WHERE text and supplies the values, so every
                ' placeholder has a value. A SqlParameter can belong to only one parameter
                ' collection at a time, so pass new parameter objects on each call.
                scmCommand.Parameters.AddRange(aspParams)

                ' Fill opens the connection if it is closed and closes it again afterwards. A
                ' connection that is already open is left open.
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    ' Only the first row is returned. There is no ORDER BY, so which of several
                    ' matching rows comes first is not defined.
                    Using dtiData As New clsDtiStockTakeLevel()
                        'Retrieve data from database table
                        sdaAdapter.Fill(dtiData)

                        'Set return value
                        If dtiData.Rows.Count > 0 Then _
                         clsReturn = _
                         DirectCast(CObj(dtiData.Rows(0)), clsDriStockTakeLevel)

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            ' A thread abort is rethrown as it is, so it is not wrapped into the
            ' ApplicationException below.
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return clsReturn
    End Function

    ''' <summary>
    '''     Retrieve a data row from the table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <param name="lngStockTakeLevelID">The value to search for.</param>
    ''' <returns>Returns the requested data as a clsDriStockTakeLevel object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataRow(ByVal scConnection As _
     System.Data.SqlClient.SqlConnection, ByVal lngStockTakeLevelID As Long) As _
        clsDriStockTakeLevel
        ' This stays Nothing when no row has this ID.
        Dim clsReturn As clsDriStockTakeLevel = Nothing

        Try
            'Determine SQL
            Dim strSQL As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel] " & _
             "WHERE [StockTakeLevelID] = @StockTakeLevelID"

            ' The ID is sent as a parameter, and AddWithValue infers bigint from the Long.
            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                'Add parameters
                scmCommand.Parameters.AddWithValue("@StockTakeLevelID", _
                 lngStockTakeLevelID)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    Using dtiData As New clsDtiStockTakeLevel()
                        'Retrieve data from database table
                        sdaAdapter.Fill(dtiData)

                        'Set return value
                        If dtiData.Rows.Count > 0 Then _
                         clsReturn = _
                         DirectCast(CObj(dtiData.Rows(0)), clsDriStockTakeLevel)

                    End Using

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            ' A thread abort passes through unwrapped, as in the other methods.
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return clsReturn
    End Function

    ''' <summary>
    '''     Retrieve data from the table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <returns>Returns the requested data as a clsDtiStockTakeLevel object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection) As _
     clsDtiStockTakeLevel
        ' The table is created just before Fill, so on success the caller always gets a table,
        ' empty when there are no rows. Every failure ends in an exception instead.
        Dim dtiReturn As clsDtiStockTakeLevel = Nothing

        Try
            'Determine SQL
            Dim strSQL As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel]"

            ' There is no filter, so every row of the table is read into memory.
            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    'Create data object
                    dtiReturn = New clsDtiStockTakeLevel()
                    'Retrieve data from database table
                    sdaAdapter.Fill(dtiReturn)

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return dtiReturn
    End Function

    ''' <summary>
    '''     Retrieve data from the table.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the table.</param>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <returns>Returns the requested data as a clsDtiStockTakeLevel object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As _
     System.Data.SqlClient.SqlConnection) As clsDtiStockTakeLevel
        Dim dtiReturn As clsDtiStockTakeLevel = Nothing

        ' The sort check runs before the SQL is built, so a sort order that is not allowed throws
        ' before any query is sent.
        Try
            'Check sort order
            CheckStockTakeLevelOrderBy(strOrderBy)

            'Determine SQL
            Dim strSQL As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel] " & _
             "ORDER BY " & strOrderBy

            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    'Create data object
                    dtiReturn = New clsDtiStockTakeLevel()
                    'Retrieve data from database table
                    sdaAdapter.Fill(dtiReturn)

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return dtiReturn
    End Function

    ''' <summary>
    '''     Retrieve data from the table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <param name="aspParams">A list of the fields to search on.</param>
    ''' <returns>Returns the requested data as a clsDtiStockTakeLevel object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
     ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As _
     clsDtiStockTakeLevel
        Dim dtiReturn As clsDtiStockTakeLevel = Nothing
        Dim csSearch As List(Of String)

        Try
            Dim strSQL As String

            ' Every parameter is compared with "=" whatever its type, so a "%" in a string value
            ' matches only a literal percent sign. GetDataTableLike is the one that gives pattern
            ' matching.
            csSearch = New List(Of String)()

            'Determine SQL
            strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel]"

            'Check for parameters
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

                ' Without the leading "@", the WHERE text would not refer to the parameter by its
                ' name.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If

                'Add search parameter
                'This function assumes no wildcards
                csSearch.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                 spParam.ParameterName)

            Next
            'Incorporate parameters
            If csSearch.Count > 0 Then
                strSQL &= " WHERE " & Join(csSearch.ToArray(), " AND ")
            End If

            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                ' The placeholders in the text come from this same array, so names and values
                ' always line up.
                scmCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    'Create data object
                    dtiReturn = New clsDtiStockTakeLevel()
                    'Retrieve data from database table
                    sdaAdapter.Fill(dtiReturn)

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return dtiReturn
    End Function

    ''' <summary>
    '''     Retrieve data from the table.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the table.</param>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <param name="aspParams">A list of the fields to search on.</param>
    ''' <returns>Returns the requested data as a clsDtiStockTakeLevel object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As _
     System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As _
     System.Data.SqlClient.SqlParameter) As clsDtiStockTakeLevel
        Dim dtiReturn As clsDtiStockTakeLevel = Nothing
        Dim csSearch As List(Of String)

        Try
            Dim strSQL As String

            ' Every parameter is compared with "=", so wildcards in string values are not applied.
            csSearch = New List(Of String)()

            'Determine SQL
            strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel]"

            'Check for parameters
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If

                'Add search parameter
                'This function assumes no wildcards
                csSearch.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                 spParam.ParameterName)

            Next
            'Incorporate parameters
            If csSearch.Count > 0 Then
                strSQL &= " WHERE " & Join(csSearch.ToArray(), " AND ")
            End If

            'Add order by
            CheckStockTakeLevelOrderBy(strOrderBy)
            ' ORDER BY must follow the WHERE clause, so it is appended after the conditions. The
            ' check just above throws first if the text is not allowed.
            strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                ' The same array built the WHERE text, and each parameter object can sit in only
                ' one command's collection.
                scmCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    'Create data object
                    dtiReturn = New clsDtiStockTakeLevel()
                    'Retrieve data from database table
                    sdaAdapter.Fill(dtiReturn)

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return dtiReturn
    End Function

    ''' <summary>
    '''     Retrieve data from the table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <param name="aspParams">A list of the fields to search on.</param>
    ''' <returns>Returns the requested data as a clsDtiStockTakeLevel object.</returns>
    ''' <remarks>
    '''     aspParams may be formatted as:
    '''         "[FieldName]  = @[FieldName]"
    '''         "[FieldName] LIKE @[FieldName]"
    ''' </remarks>
    Friend Shared Function GetDataTableLike(ByVal scConnection As _
     System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() As _
     System.Data.SqlClient.SqlParameter) As _
     clsDtiStockTakeLevel
        Dim dtiReturn As clsDtiStockTakeLevel = Nothing
        Dim csSearch As List(Of String)

        Try
            Dim strSQL As String

            ' String values use LIKE and all other values use "=", as in GetDataRowLike. Unlike
            ' that method, every matching row is returned.
            csSearch = New List(Of String)()

            'Determine SQL
            strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel]"

            'Check for parameters
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If

                'Add search parameter
                If TypeOf spParam.Value Is String Then
                    'This is a string field, used LIKE
                    csSearch.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                     spParam.ParameterName)
                Else
                    'No wildcards
                    csSearch.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                     spParam.ParameterName)
                End If

            Next

            'Incorporate parameters
            If csSearch.Count > 0 Then
                ' With no parameters every row is returned.
                strSQL &= " WHERE " & Join(csSearch.ToArray(), " AND ")
            End If

            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    'Create data object
                    dtiReturn = New clsDtiStockTakeLevel()
                    'Retrieve data from database table
                    sdaAdapter.Fill(dtiReturn)

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return dtiReturn
    End Function

    ''' <summary>
    '''     Retrieve data from the table.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the table.</param>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <param name="aspParams">A list of the fields to search on.</param>
    ''' <returns>Returns the requested data as a clsDtiStockTakeLevel object.</returns>
    ''' <remarks>
    '''     aspParams may be formatted as:
    '''         "[FieldName]  = @[FieldName]"
    '''         "[FieldName] LIKE @[FieldName]"
    ''' </remarks>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal scConnection _
     As System.Data.SqlClient.SqlConnection, ByVal ParamArray aspParams() _
     As System.Data.SqlClient.SqlParameter) As clsDtiStockTakeLevel
        Dim dtiReturn As clsDtiStockTakeLevel = Nothing
        Dim csSearch As List(Of String)

        Try
            Dim strSQL As String

            ' String values use LIKE and all other values use "="; the sort is checked only after
            ' the conditions are built.
            csSearch = New List(Of String)()

            'Determine SQL
            strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel]"

            'Check for parameters
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If

                'Add search parameter
                If TypeOf spParam.Value Is String Then
                    'This is a string field, used LIKE
                    csSearch.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & _
                     spParam.ParameterName)
                Else
                    'No wildcards
                    csSearch.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                     spParam.ParameterName)
                End If

            Next

            'Incorporate parameters
            If csSearch.Count > 0 Then
                strSQL &= " WHERE " & Join(csSearch.ToArray(), " AND ")
            End If

            'Add order by
            CheckStockTakeLevelOrderBy(strOrderBy)
            ' The order is added last because ORDER BY must follow WHERE. The check above rejects
            ' anything but known columns with ASC or DESC.
            strSQL &= " ORDER BY " & strOrderBy

            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                scmCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    'Create data object
                    dtiReturn = New clsDtiStockTakeLevel()
                    'Retrieve data from database table
                    sdaAdapter.Fill(dtiReturn)

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return dtiReturn
    End Function

    ''' <summary>
    '''     Retrieve data from the table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <param name="lngStockTakeLevelID">The value to search for.</param>
    ''' <returns>Returns the requested data as a clsDtiStockTakeLevel object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTable(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
     ByVal lngStockTakeLevelID As Long) As clsDtiStockTakeLevel
        ' Unlike GetDataRow, an unknown ID gives an empty table rather than Nothing.
        Dim dtiReturn As clsDtiStockTakeLevel = Nothing

        Try
            'Determine SQL
            Dim strSQL As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel] " & _
             "WHERE [StockTakeLevelID] = @StockTakeLevelID"

            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                'Add parameters
                scmCommand.Parameters.AddWithValue("@StockTakeLevelID", _
                 lngStockTakeLevelID)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    'Create data object
                    dtiReturn = New clsDtiStockTakeLevel()
                    'Retrieve data from database table
                    sdaAdapter.Fill(dtiReturn)

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return dtiReturn
    End Function

    ''' <summary>
    '''     Retrieve data from the table.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the table.</param>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <param name="lngStockTakeLevelID">The value to search for.</param>
    ''' <returns>Returns the requested data as a clsDtiStockTakeLevel object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal scConnection As _
     System.Data.SqlClient.SqlConnection, ByVal lngStockTakeLevelID As Long) As clsDtiStockTakeLevel
        Dim dtiReturn As clsDtiStockTakeLevel = Nothing

        ' The sort is checked before the SQL text is built, so bad input throws before any query
        ' is sent.
        Try
            'Check sort order
            CheckStockTakeLevelOrderBy(strOrderBy)

            'Determine SQL
            Dim strSQL As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel] " & _
             "WHERE [StockTakeLevelID] = @StockTakeLevelID " & _
             "ORDER BY " & strOrderBy

            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                'Add parameters
                scmCommand.Parameters.AddWithValue("@StockTakeLevelID", _
                 lngStockTakeLevelID)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    'Create data object
                    dtiReturn = New clsDtiStockTakeLevel()
                    'Retrieve data from database table
                    sdaAdapter.Fill(dtiReturn)

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataTable: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return dtiReturn
    End Function

    ''' <summary>
    '''     Retrieve data from the table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <returns>Returns the requested data as a clsDsiStockTakeLevel object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As _
     System.Data.SqlClient.SqlConnection) As clsDsiStockTakeLevel
        ' The dataset is created just before Fill, so on success the caller gets a dataset even
        ' when no rows come back.
        Dim dsiReturn As clsDsiStockTakeLevel = Nothing

        Try
            'Determine SQL
            Dim strSQL As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel]"

            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                ' Fill puts the rows into the dataset table named "iStockTakeLevel" and creates
                ' one if the dataset has no table by that name.
                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    'Create data object
                    dsiReturn = New clsDsiStockTakeLevel()
                    'Retrieve data from database table
                    sdaAdapter.Fill(dsiReturn, "iStockTakeLevel")

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return dsiReturn
    End Function

    ''' <summary>
    '''     Retrieve data from the table.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order for the table.</param>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <returns>Returns the requested data as a clsDsiStockTakeLevel object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal scConnection As _
     System.Data.SqlClient.SqlConnection) As clsDsiStockTakeLevel
        Dim dsiReturn As clsDsiStockTakeLevel = Nothing

        ' The sort is checked before it is joined into the SQL text.
        Try
            'Check sort order
            CheckStockTakeLevelOrderBy(strOrderBy)

            'Determine SQL
            Dim strSQL As String = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel] " & _
             "ORDER BY " & strOrderBy

            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    'Create data object
                    dsiReturn = New clsDsiStockTakeLevel()
                    'Retrieve data from database table
                    sdaAdapter.Fill(dsiReturn, "iStockTakeLevel")

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return dsiReturn
    End Function

    ''' <summary>
    '''     Retrieve data from the table.
    ''' </summary>
    ''' <param name="scConnection">The connection to use for the operation.</param>
    ''' <param name="aspParams">A list of the fields to search on.</param>
    ''' <returns>Returns the requested data as a clsDsiStockTakeLevel object.</returns>
    ''' <remarks></remarks>
    Friend Shared Function GetDataSet(ByVal scConnection As System.Data.SqlClient.SqlConnection, _
     ByVal ParamArray aspParams() As System.Data.SqlClient.SqlParameter) As clsDsiStockTakeLevel
        Dim dsiReturn As clsDsiStockTakeLevel = Nothing
        Dim csSearch As List(Of String)

        Try
            Dim strSQL As String

            ' Every parameter is compared with "=", so string values match exactly and "%" is not
            ' a wildcard.
            csSearch = New List(Of String)()

            'Determine SQL
            strSQL = "SELECT [StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] FROM " & _
             "[iStockTakeLevel]"

            'Check for parameters
            For Each spParam As System.Data.SqlClient.SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
                     spParam.ParameterName)
                End If

                'Add search parameter
                'This function assumes no wildcards
                csSearch.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & _
                 spParam.ParameterName)

            Next
            'Incorporate parameters
            If csSearch.Count > 0 Then
                ' Conditions are joined with AND, and with no parameters every row is read.
                strSQL &= " WHERE " & Join(csSearch.ToArray(), " AND ")
            End If

            Using scmCommand As New System.Data.SqlClient.SqlCommand(strSQL, scConnection)
                ' Each parameter object can belong to only one command's collection, so pass fresh
                ' ones on each call.
                scmCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New System.Data.SqlClient.SqlDataAdapter(scmCommand)

                    'Create data object
                    dsiReturn = New clsDsiStockTakeLevel()
                    'Retrieve data from database table
                    sdaAdapter.Fill(dsiReturn, "iStockTakeLevel")

                End Using

            End Using

        Catch exError As System.Threading.ThreadAbortException
            Throw
        Catch exError As Exception
            'Raise error
            Throw New ApplicationException( _
             "clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table " & _
             """iStockTakeLevel"": " & exError.Message, exError)
        End Try

        'Return the data to the caller
        Return dsiReturn
    End Function

    ''' <summary>
    '''     Make sure a sort order names only the table's columns, each optionally followed by ASC or DESC.
    ''' </summary>
    ''' <param name="strOrderBy">The sort order to check.</param>
    ''' <remarks></remarks>
    Private Shared Sub CheckStockTakeLevelOrderBy(ByVal strOrderBy As String)
        ' The sort text goes into the SQL as written, not as a parameter, so only these column
        ' names, each with an optional ASC or DESC, are let through.
        Dim astrColumns() As String = {"StockTakeLevelID", "InventoryID", "StockTakeLevelPrevious", _
         "StockTakeLevelCurrent", "StockTakeLevelDateStamp"}

        ' Nothing is treated as an empty string, which gives one empty part with no words and
        ' fails. An empty string, or a trailing comma as in "InventoryID,", fails the same way.
        For Each strPart As String In If(strOrderBy, "").Split(","c)
            ' Spaces and tabs both separate words, and runs of them count once, so "InventoryID
            ' DESC" gives two words.
            Dim astrWords() As String = strPart.Trim().Split(New Char() {" "c, ControlChars.Tab}, _
             StringSplitOptions.RemoveEmptyEntries)
            ' One word is a bare column and two are a column and a direction. Anything longer,
            ' such as "InventoryID DESC extra", is rejected.
            Dim blnValid As Boolean = astrWords.Length >= 1 AndAlso astrWords.Length <= 2

            If blnValid Then
                ' Brackets are stripped before the lookup, so "[InventoryID]" and "inventoryid"
                ' both match.
                blnValid = astrColumns.Contains(astrWords(0).TrimStart("["c).TrimEnd("]"c), _
                 StringComparer.OrdinalIgnoreCase)
            End If

            If blnValid AndAlso astrWords.Length = 2 Then
                blnValid = String.Equals(astrWords(1), "ASC", StringComparison.OrdinalIgnoreCase) OrElse _
                 String.Equals(astrWords(1), "DESC", StringComparison.OrdinalIgnoreCase)
            End If

            ' One bad part rejects the whole string, and the message shows the full text. Callers
            ' run this inside their Try, so it reaches them wrapped in their "Error retrieving
            ' data" ApplicationException.
            If Not blnValid Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
        Next
    End Sub

End Class
