Imports System.Data
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Threading

Partial Class clsDbiInventoryNewPO
#Region "C.R.U.D. Operations"

#Region "GetRecordLike"
    ''' <summary>
    ''' This method returns a populated dataset of iInventoryNewPO
    ''' filtered to match the passed parameters.
    ''' </summary>
    ''' <param name="aspParams">Array of SqlParameters used to filter the returned records.</param>
    ''' <returns>clsDsiInventoryNewPO</returns>
    Friend Shared Function GetRecordLike( _
        ByVal ParamArray aspParams() As SqlParameter) _
        As clsDsiInventoryNewPO

        ' The ThreadAbortException catch has to stay ahead of the general one. That way an abort
        ' is rethrown as it is and is not wrapped in an ApplicationException.
        Try
            Dim lstCritParams As New List(Of String)
            Dim strSQL As String

            strSQL = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO]"

            ' Each parameter name doubles as the column name. For example, "@InventoryNewPONo"
            ' with a string value gives "[InventoryNewPONo] LIKE @InventoryNewPONo". Names must
            ' therefore match a column of iInventoryNewPO, or the query fails and the error comes
            ' back wrapped. With no parameters there is no WHERE clause and every row is returned.
            For Each spParam As SqlParameter In aspParams
                'Make sure we got good parameters
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

                ' Only String values are compared with LIKE, so any % or _ in the value acts as a
                ' wildcard. A caller wanting those characters literally must escape them. Every
                ' other value type, DBNull included, is compared with =.
                If (TypeOf (spParam.Value) Is String) Then
                    ' Trim removes every '@' from both ends of the name, so "@@X" and "@X" both
                    ' give the column [X].
                    lstCritParams.Add("[" + _
                        spParam.ParameterName.Trim(New Char() {Chr(64)}) + "] LIKE " + _
                        spParam.ParameterName)
                Else
                    lstCritParams.Add("[" + _
                        spParam.ParameterName.Trim(New Char() {Chr(64)}) + "] = " + _
                        spParam.ParameterName)
                End If
            Next

            'If we have WHERE parts, add them.
            If lstCritParams.Count > 0 Then strSQL += " WHERE " + Join(lstCritParams.ToArray(), " AND ")

            Dim dsiInventoryNewPO As clsDsiInventoryNewPO

            'Create our connection.
            Using scConnection As New SqlConnection(ApplicationVariables.gConnectionString)
                ' Only this method opens its own connection, built from the global connection
                ' string. The Using block closes it, even when Fill throws.
                scConnection.Open()

                'Create a command.
                Using scCommand As New SqlCommand(strSQL, scConnection)
                    ' A SqlParameter can belong to one command's collection only. The same
                    ' parameter objects cannot be passed to a second call, so build new ones for
                    ' each call.
                    scCommand.Parameters.AddRange(aspParams)

                    'Create an adapter.
                    Using sdaAdapter As New SqlDataAdapter(scCommand)
                        'Fill the dataset.
                        dsiInventoryNewPO = New clsDsiInventoryNewPO
                        ' Rows go into the dataset table named iInventoryNewPO. The adapter adds
                        ' that table if the dataset has none by that name.
                        sdaAdapter.Fill(dsiInventoryNewPO, "iInventoryNewPO")

                    End Using 'schema adapter
                End Using 'schema command
                scConnection.Close()
            End Using 'connection

            Return dsiInventoryNewPO

        Catch exError As ThreadAbortException
            'Until now, this could be ignored, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetRecord: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

    End Function
#End Region

#Region "GetDataRow"
    ''' <summary>
    ''' This method returns a populated data row for iInventoryNewPO
    ''' using the passed SqlConnection.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving the data row.</param>
    ''' <returns>clsDriInventoryNewPO</returns>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection) _
            As clsDriInventoryNewPO

        ' This stays Nothing when no row is found, and Nothing is then what the caller gets back.
        Dim driInventoryNewPO As clsDriInventoryNewPO = Nothing

        ' As in the other methods, the ThreadAbortException catch must come first so an abort is
        ' not wrapped.
        Try
            'Retrieve the schema settings for "iInventoryNewPO".
            Dim strSQL As String = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO]"

            'Create a command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                'Create an adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'Fill the schema table.
                    Using dtiInventoryNewPO As New clsDtiInventoryNewPO
                        ' Fill opens the passed connection if it is closed and closes it again
                        ' afterwards. An open connection is left open, so the caller keeps control
                        ' of it either way.
                        sdaAdapter.Fill(dtiInventoryNewPO)
                        ' With no filter this is the first row of the whole table. With no ORDER
                        ' BY, the server decides which row comes first.
                        If dtiInventoryNewPO.Rows.Count > 0 Then driInventoryNewPO = dtiInventoryNewPO.Rows(0)
                    End Using 'schema table
                End Using 'schema adapter
            End Using 'schema command

        Catch exError As ThreadAbortException
            'Until now, this could be ignired, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataRow: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

        Return driInventoryNewPO


    End Function
    ''' <summary>
    ''' This method returns a populated data row for iInventoryNewPO
    ''' filtered to match the passed parameters using the passed SqlConnection.
    ''' </summary>
    ''' <param name="aspParams">Array of SqlParameters used to filter the returned records.</param>
    ''' <returns>clsDriInventoryNewPO</returns>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
            As clsDriInventoryNewPO

        Dim driInventoryNewPO As clsDriInventoryNewPO = Nothing

        Try
            ' Every criterion here uses =, even for string values, and all criteria are joined
            ' with AND.
            Dim lstCritParams As New List(Of String)

            'Retrieve the schema of "iInventoryNewPO".
            Dim strSQL As String = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO]"

            ' For example, "@InventoryNewPONo" and "@InventoryNewPOShipTo" give "WHERE
            ' [InventoryNewPONo] = @InventoryNewPONo AND [InventoryNewPOShipTo] =
            ' @InventoryNewPOShipTo".
            For Each spParam As SqlParameter In aspParams
                'Make sure we got good parameters
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

                lstCritParams.Add("[" + _
                    spParam.ParameterName.Trim(New Char() {Chr(64)}) + "] = " + _
                    spParam.ParameterName)
            Next

            'If we have WHERE parts, add them.
            If lstCritParams.Count > 0 Then strSQL += " WHERE " + Join(lstCritParams.ToArray(), " AND ")

            'Create a command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' These parameter objects now belong to this command, so new ones are needed for
                ' any later call.
                scCommand.Parameters.AddRange(aspParams)

                'Create an adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'Fill the schema table.
                    Using dtiInventoryNewPO As New clsDtiInventoryNewPO
                        sdaAdapter.Fill(dtiInventoryNewPO)
                        ' Only the first matching row is returned and further matches are dropped.
                        ' With no ORDER BY, which match comes first is not fixed.
                        If dtiInventoryNewPO.Rows.Count > 0 Then driInventoryNewPO = dtiInventoryNewPO.Rows(0)
                    End Using 'schema table
                End Using 'schema adapter
            End Using 'schema command

        Catch exError As ThreadAbortException
            'Until now, this could be ignired, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataRow: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

        Return driInventoryNewPO

    End Function
    ''' <summary>
    ''' This method returns a populated data row for iInventoryNewPO
    ''' filtered to match the passed parameters using the passed SqlConnection.
    ''' </summary>
    ''' <param name="aspParams">Array of SqlParameters used to filter the returned records.</param>
    ''' <returns>clsDriInventoryNewPO</returns>
    Friend Shared Function GetDataRowLike( _
            ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
            As clsDriInventoryNewPO

        Dim driInventoryNewPO As clsDriInventoryNewPO = Nothing

        Try
            Dim lstCritParams As New List(Of String)

            'Retrieve the schema of "iInventoryNewPO".
            Dim strSQL As String = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO]"

            ' The parameter name is the column name here as well. A name without a leading '@'
            ' throws before any SQL is run.
            For Each spParam As SqlParameter In aspParams
                'Make sure we got good parameters
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

                ' Strings are matched with LIKE, so their wildcards apply, and other value types
                ' are matched with =.
                If (TypeOf (spParam.Value) Is String) Then
                    lstCritParams.Add("[" + _
                        spParam.ParameterName.Trim(New Char() {Chr(64)}) + "] LIKE " + _
                        spParam.ParameterName)
                Else
                    lstCritParams.Add("[" + _
                        spParam.ParameterName.Trim(New Char() {Chr(64)}) + "] = " + _
                        spParam.ParameterName)
                End If
            Next

            'If we have WHERE parts, add them.
            If lstCritParams.Count > 0 Then strSQL += " WHERE " + Join(lstCritParams.ToArray(), " AND ")

            'Create a command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' These parameter objects become owned by this command and cannot be added to
                ' another one.
                scCommand.Parameters.AddRange(aspParams)

                'Create an adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'Fill the schema table.
                    Using dtiInventoryNewPO As New clsDtiInventoryNewPO
                        sdaAdapter.Fill(dtiInventoryNewPO)
                        ' If the pattern matches several rows, only the first is kept, and the
                        ' order is up to the server.
                        If dtiInventoryNewPO.Rows.Count > 0 Then driInventoryNewPO = dtiInventoryNewPO.Rows(0)
                    End Using 'schema table
                End Using 'schema adapter
            End Using 'schema command

        Catch exError As ThreadAbortException
            'Until now, this could be ignired, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataRow: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

        Return driInventoryNewPO

    End Function
    ''' <summary>
    ''' This method returns a populated data row for iInventoryNewPO
    ''' filtered to match the primary key using the passed SqlConnection.
    ''' </summary>
    ''' <returns>clsDriInventoryNewPO</returns>
    Friend Shared Function GetDataRow( _
            ByVal scConnection As SqlConnection, _
            ByVal lngInventoryNewPOID As Long) As clsDriInventoryNewPO

        Dim driInventoryNewPO As clsDriInventoryNewPO = Nothing

        Try
            'Retrieve the schema of "iInventoryNewPO".
            Dim strSQL As String = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO] WHERE [InventoryNewPOID] = @InventoryNewPOID"

            'Create a command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' A Long value makes this a bigint parameter. The value is sent as a parameter,
                ' never pasted into the SQL text.
                scCommand.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)

                'Create an adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'Fill the schema table.
                    Using dtiInventoryNewPO As New clsDtiInventoryNewPO
                        sdaAdapter.Fill(dtiInventoryNewPO)
                        ' No row with this ID leaves the result as Nothing.
                        If dtiInventoryNewPO.Rows.Count > 0 Then driInventoryNewPO = dtiInventoryNewPO.Rows(0)
                    End Using 'schema table
                End Using 'schema adapter
            End Using 'schema command

        Catch exError As ThreadAbortException
            'Until now, this could be ignored, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataRow: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

        Return driInventoryNewPO

    End Function
#End Region

#Region "GetDataTable"
    ''' <summary>
    ''' This method returns a populated data table for iInventoryNewPO
    ''' using the passed SqlConnection.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving the data table.</param>
    ''' <returns>clsDtiInventoryNewPO</returns>

    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection) _
            As clsDtiInventoryNewPO

        Try
            'Retrieve the schema of "iInventoryNewPO".
            Dim strSQL As String = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO]"

            'Create a command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                'Create an adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'Fill the schema table.
                    Dim dtiInventoryNewPO As New clsDtiInventoryNewPO
                    ' The table is returned from inside the Using blocks. Only the command and
                    ' adapter are disposed, and the table passes to the caller.
                    sdaAdapter.Fill(dtiInventoryNewPO)
                    Return dtiInventoryNewPO
                End Using 'schema adapter
            End Using 'schema command

        Catch exError As ThreadAbortException
            'Until now, this could be ignired, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

    End Function
    ''' <summary>
    ''' This method returns a populated data table for iInventoryNewPO
    ''' using the passed SqlConnection where the returned rows will be 
    ''' sorted by the string passed.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving the data table.</param>
    ''' <returns>clsDtiInventoryNewPO</returns>

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection) _
            As clsDtiInventoryNewPO

        ' ORDER BY cannot take a parameter, so the sort string is checked before it is pasted into
        ' the SQL.
        Try
            'Retrieve the schema of "iInventoryNewPO".
            Dim strSQL As String = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO] ORDER BY " + CheckOrderBy(strOrderBy)

            'Create a command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                'Create an adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'Fill the schema table.
                    Dim dtiInventoryNewPO As New clsDtiInventoryNewPO
                    ' Fill opens and closes a closed connection by itself, and leaves an open one
                    ' open.
                    sdaAdapter.Fill(dtiInventoryNewPO)
                    Return dtiInventoryNewPO
                End Using 'schema adapter
            End Using 'schema command

        Catch exError As ThreadAbortException
            'Until now, this could be ignired, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

    End Function
    ''' <summary>
    ''' This method returns a populated data table for iInventoryNewPO
    ''' filtered to match the passed parameters using the passed SqlConnection.
    ''' </summary>
    ''' <param name="aspParams">Array of SqlParameters used to filter the returned records.</param>
    ''' <returns>clsDtiInventoryNewPO</returns>
    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
            As clsDtiInventoryNewPO

        Try
            Dim lstCritParams As New List(Of String)

            'Retrieve the schema of "iInventoryNewPO".
            Dim strSQL As String = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO]"

            ' All criteria here use = and are joined with AND. An empty parameter list returns the
            ' whole table.
            For Each spParam As SqlParameter In aspParams
                'Make sure we got good parameters
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

                lstCritParams.Add("[" + _
                    spParam.ParameterName.Trim(New Char() {Chr(64)}) + "] = " + _
                    spParam.ParameterName)
            Next

            'If we have WHERE parts, add them.
            If lstCritParams.Count > 0 Then strSQL += " WHERE " + Join(lstCritParams.ToArray(), " AND ")

            'Create a command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The parameter objects become owned by this command, so pass new ones on each
                ' call.
                scCommand.Parameters.AddRange(aspParams)

                'Create an adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'Fill the schema table.
                    Dim dtiInventoryNewPO As New clsDtiInventoryNewPO
                    sdaAdapter.Fill(dtiInventoryNewPO)
                    Return dtiInventoryNewPO
                End Using 'schema adapter
            End Using 'schema command

        Catch exError As ThreadAbortException
            'Until now, this could be ignired, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

    End Function
    ''' <summary>
    ''' This method returns a populated data table for iInventoryNewPO
    ''' filtered to match the passed parameters using the passed SqlConnection.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving the data table.</param>
    ''' <param name="aspParams">Array of SqlParameters used to filter the returned records.</param>
    ''' <returns>clsDtiInventoryNewPO</returns>

    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
            As clsDtiInventoryNewPO

        Try
            Dim lstCritParams As New List(Of String)

            'Retrieve the schema of "iInventoryNewPO".
            Dim strSQL As String = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO]"

            For Each spParam As SqlParameter In aspParams
                'Make sure we got good parameters
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

                ' All criteria use =, whatever the value type.
                lstCritParams.Add("[" + _
                    spParam.ParameterName.Trim(New Char() {Chr(64)}) + "] = " + _
                    spParam.ParameterName)
            Next

            'If we have WHERE parts, add them.
            If lstCritParams.Count > 0 Then strSQL += " WHERE " + Join(lstCritParams.ToArray(), " AND ")

            ' ORDER BY must follow the WHERE clause, so it is appended only after the criteria.
            strSQL += " ORDER BY " + CheckOrderBy(strOrderBy)
            'Create a command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' The ORDER BY text holds no parameters. Only the WHERE criteria use these.
                scCommand.Parameters.AddRange(aspParams)

                'Create an adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'Fill the schema table.
                    Dim dtiInventoryNewPO As New clsDtiInventoryNewPO
                    sdaAdapter.Fill(dtiInventoryNewPO)
                    Return dtiInventoryNewPO
                End Using 'schema adapter
            End Using 'schema command

        Catch exError As ThreadAbortException
            'Until now, this could be ignired, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

    End Function

    ''' <summary>
    ''' This method returns a populated data table for iInventoryNewPO
    ''' filtered to match the passed parameters using the passed SqlConnection.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving the data table.</param>
    ''' <param name="aspParams">Array of SqlParameters used to filter the returned records.</param>
    ''' <returns>clsDtiInventoryNewPO</returns>

    Friend Shared Function GetDataTableLike( _
            ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
            As clsDtiInventoryNewPO

        Try
            Dim lstCritParams As New List(Of String)

            'Retrieve the schema of "iInventoryNewPO".
            Dim strSQL As String = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO]"

            ' A parameter name equals a column name, and a String value switches its criterion to
            ' LIKE.
            For Each spParam As SqlParameter In aspParams
                'Make sure we got good parameters
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

                ' For example, "@InventoryNewPOUserName" with value "J%" gives
                ' "[InventoryNewPOUserName] LIKE @InventoryNewPOUserName", which matches every
                ' name starting with J.
                If (TypeOf (spParam.Value) Is String) Then
                    lstCritParams.Add("[" + _
                        spParam.ParameterName.Trim(New Char() {Chr(64)}) + "] LIKE " + _
                        spParam.ParameterName)
                Else
                    lstCritParams.Add("[" + _
                        spParam.ParameterName.Trim(New Char() {Chr(64)}) + "] = " + _
                        spParam.ParameterName)
                End If
            Next

            'If we have WHERE parts, add them.
            If lstCritParams.Count > 0 Then strSQL += " WHERE " + Join(lstCritParams.ToArray(), " AND ")

            'Create a command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                'Create an adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'Fill the schema table.
                    Dim dtiInventoryNewPO As New clsDtiInventoryNewPO
                    ' No match gives an empty table, not Nothing.
                    sdaAdapter.Fill(dtiInventoryNewPO)
                    Return dtiInventoryNewPO
                End Using 'schema adapter
            End Using 'schema command

        Catch exError As ThreadAbortException
            'Until now, this could be ignired, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

    End Function

    ''' <summary>
    ''' This method returns a populated data table for iInventoryNewPO
    ''' filtered to match the passed parameters using the passed SqlConnection.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving the data table.</param>
    ''' <param name="aspParams">Array of SqlParameters used to filter the returned records.</param>
    ''' <returns>clsDtiInventoryNewPO</returns>

    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
            ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
            As clsDtiInventoryNewPO

        Try
            Dim lstCritParams As New List(Of String)

            'Retrieve the schema of "iInventoryNewPO".
            Dim strSQL As String = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO]"

            For Each spParam As SqlParameter In aspParams
                'Make sure we got good parameters
                If (Not spParam.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " + spParam.ParameterName)

                ' Strings use LIKE and other values use =, the same as GetDataTableLike.
                If (TypeOf (spParam.Value) Is String) Then
                    lstCritParams.Add("[" + _
                        spParam.ParameterName.Trim(New Char() {Chr(64)}) + "] LIKE " + _
                        spParam.ParameterName)
                Else
                    lstCritParams.Add("[" + _
                        spParam.ParameterName.Trim(New Char() {Chr(64)}) + "] = " + _
                        spParam.ParameterName)
                End If
            Next

            'If we have WHERE parts, add them.
            If lstCritParams.Count > 0 Then strSQL += " WHERE " + Join(lstCritParams.ToArray(), " AND ")

            ' The sort is appended after the WHERE criteria because SQL requires that order. It is
            ' checked the same way as in the other sort methods.
            strSQL += " ORDER BY " + CheckOrderBy(strOrderBy)
            'Create a command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                scCommand.Parameters.AddRange(aspParams)

                'Create an adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'Fill the schema table.
                    Dim dtiInventoryNewPO As New clsDtiInventoryNewPO
                    sdaAdapter.Fill(dtiInventoryNewPO)
                    Return dtiInventoryNewPO
                End Using 'schema adapter
            End Using 'schema command

        Catch exError As ThreadAbortException
            'Until now, this could be ignired, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

    End Function
    ''' <summary>
    ''' This method returns a populated data table for iInventoryNewPO
    ''' filtered to match the primary key using the passed SqlConnection.
    ''' </summary>
    ''' <param name="scConnection">SqlConnection to use for retrieving the data table.</param>
    ''' <returns>clsDtiInventoryNewPO</returns>

    Friend Shared Function GetDataTable( _
            ByVal scConnection As SqlConnection, _
            ByVal lngInventoryNewPOID As Long) _
            As clsDtiInventoryNewPO

        Try
            'Retrieve the schema of "iInventoryNewPO".
            Dim strSQL As String = "SELECT" & _
                " [InventoryNewPOID]" & _
                ", [InventoryNewPODate]" & _
                ", [InventoryNewPOUserName]" & _
                ", [InventoryNewPONo]" & _
                ", [InventoryNewPODatePlaced]" & _
                ", [InventoryNewPODateRequired]" & _
                ", [InventoryNewPOShipTo]" & _
                " FROM [iInventoryNewPO] WHERE [InventoryNewPOID] = @InventoryNewPOID"

            'Create a command.
            Using scCommand As New SqlCommand(strSQL, scConnection)
                ' A Long value makes this a bigint parameter. No matching ID gives an empty table.
                scCommand.Parameters.AddWithValue("@InventoryNewPOID", lngInventoryNewPOID)

                'Create an adapter.
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    'Fill the schema table.
                    Dim dtiInventoryNewPO As New clsDtiInventoryNewPO
                    sdaAdapter.Fill(dtiInventoryNewPO)
                    Return dtiInventoryNewPO
                End Using 'schema adapter
            End Using 'schema command

        Catch exError As ThreadAbortException
            'Until now, this could be ignired, but we must rethrow it so it can be handled.
            Throw

        Catch exError As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO.GetDataTable: " + _
                "Error retrieving data from table ""iInventoryNewPO"": " _
                + exError.Message, exError)
        End Try

    End Function

#End Region
#End Region
End Class
