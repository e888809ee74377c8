Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiInventoryMove

#Region "Public Methods"


#Region "GetDataSetSort"


    ''' <summary>
    ''' Retrieves a DataSet from table "iInventoryMove"
    ''' </summary>
    ''' <param name="strOrderBy">The Order By clause is used as a part of the string-based SQL statement 
    '''   used to create the basis for the DataTable information.</param>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataSet information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <returns>A populated DataSet from table "iInventoryMove"</returns>
    Friend Shared Function GetDataSetSort(strOrderBy As String _
        , scConnection As SqlConnection) As clsDsiInventoryMove
        Try

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                  & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]"

            ' A bad Order By throws inside the Try, so it reaches the caller wrapped in a second
            ' ApplicationException, like any query failure.
            Dim strSql As String = cstrSqlSelect _
                                        & " ORDER BY " & BuildOrderBy(strOrderBy)

            ' Fill opens a closed connection and closes it again afterwards, and it leaves an
            ' already open connection open. No transaction is set here, so this method cannot run
            ' on a connection with a pending local transaction; GetDataRow takes one for that
            ' case.
            Using scCommand As New SqlCommand(strSql, scConnection)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill the DataSet Adapter with records
                    GetDataSetSort = New clsDsiInventoryMove
                    ' Fill with a table name loads the rows into the DataSet table of that name.
                    ' The name must match the typed table's name, or the rows go into a new
                    ' untyped table instead.
                    sdaAdapter.Fill(GetDataSetSort, "iInventoryMove")
                End Using
            End Using


        Catch exThreadAbort As System.Threading.ThreadAbortException
            ' A thread abort is rethrown unchanged so that it is not wrapped into the
            ' ApplicationException below.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is also copied
            ' into this one.
            Throw New ApplicationException( _
                "clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " _
                    & ex.Message _
                , ex)
        End Try
        ' This line is reached only after a successful fill, since every failure leaves through a
        ' Throw.
        Return GetDataSetSort
    End Function

    ''' <summary>
    ''' Retrieves a DataSet from table "iInventoryMove" with criteria
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataSet information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <param name="aspParams">A list of SqlParameter objects used to restrict data retrieved from the 
    '''   table. The list of parameters must found in table "iInventoryMove" and will be used in a AND 
    '''   manner.</param>
    ''' <returns>A populated DataSet from table "iInventoryMove"</returns>
    Friend Shared Function GetDataSet(scConnection As SqlConnection _
        , ParamArray aspParams() As SqlParameter) As clsDsiInventoryMove

        Try

            Dim alstWhereParts As New List(Of String)

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                  & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]"

            Dim strSql As String = cstrSqlSelect

            ' With no parameters the loop adds nothing, no WHERE is written, and every row of the
            ' table is returned.
            For Each spParam As SqlParameter In aspParams

                ' The name is written verbatim as the placeholder in the SQL text, and without the
                ' leading '@' the server would not read it as a parameter.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' The column name is the parameter name with '@' trimmed from both ends. For
                ' example, "@InventoryMoveQty" yields "[InventoryMoveQty] = @InventoryMoveQty".
                ' Each parameter name must therefore equal a column of the table, or the server
                ' rejects the statement.
                alstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Criteria are joined with AND only, so OR conditions and ranges cannot be expressed
            ' through these parameters.
            If alstWhereParts.Count > 0 Then strSql &= " WHERE " & _
                Join(alstWhereParts.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection)

                ' AddRange attaches the caller's own parameter objects to this command. A
                ' SqlParameter can belong to only one command's collection at a time, so passing
                ' the same objects to a second call throws; callers build new parameters for each
                ' call.
                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill the DataSet Adapter with records
                    GetDataSet = New clsDsiInventoryMove
                    sdaAdapter.Fill(GetDataSet, "iInventoryMove")
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " _
                & ex.Message _
             , ex)
        End Try
    End Function
    ''' <summary>
    ''' Retrieves a DataSet from table "iInventoryMove" with criteria
    ''' </summary>
    ''' <param name="strOrderBy">The Order By clause is used as a part of the string-based SQL statement 
    '''   used to create the basis for the DataTable information.</param>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataSet information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <param name="aspParams">A list of SqlParameter objects used to restrict data retrieved from the 
    '''   table. The list of parameters must found in table "iInventoryMove" and will be used in a AND 
    '''   manner.</param>
    ''' <returns>A populated DataSet from table "iInventoryMove"</returns>
    Friend Shared Function GetDataSetSort(strOrderBy As String _
        , scConnection As SqlConnection _
        , ParamArray aspParams() As SqlParameter) As clsDsiInventoryMove
        Try

            Dim alstWhereParts As New List(Of String)

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                  & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]"

            Dim strSql As String = cstrSqlSelect

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                alstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If alstWhereParts.Count > 0 Then strSql &= " WHERE " & _
                Join(alstWhereParts.ToArray, " AND ")

            ' ORDER BY must follow WHERE in the statement, so this append stays after the criteria
            ' have been added.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill the DataSet Adapter with records
                    GetDataSetSort = New clsDsiInventoryMove
                    sdaAdapter.Fill(GetDataSetSort, "iInventoryMove")
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove"": " _
                & ex.Message _
             , ex)
        End Try
    End Function
    ''' <summary>
    ''' Retrieves a DataSet from table "iInventoryMove".
    ''' String criteria are compared with a "LIKE" clause, so wildcards in their 
    ''' values allow partial matches; other criteria are compared for equality.
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataSet information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <param name="aspParams">A list of SqlParameter objects used to restrict data retrieved from the 
    '''   table. The list of parameters must found in table "iInventoryMove" and will be used in a AND 
    '''   manner.</param>
    ''' <returns>A populated DataSet from table "iInventoryMove"</returns>
    Friend Shared Function GetDataSetLike(scConnection As SqlConnection _
        , ParamArray aspParams() As SqlParameter) As clsDsiInventoryMove
        Try

            Dim alstWhereParts As New List(Of String)

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                  & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]"

            Dim strSql As String = cstrSqlSelect

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                ' The test is on the .NET type of Value, not on SqlDbType. Any String value is
                ' compared with LIKE, even one with no wildcard in it. A DBNull or Nothing value
                ' is not a String and falls to equality.
                If TypeOf spParam.Value Is String Then
                    ' '%', '_' and square brackets in a string value act as LIKE wildcards, so a
                    ' value meant literally has to be escaped by the caller.
                    alstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If alstWhereParts.Count > 0 Then strSql &= " WHERE " & _
                Join(alstWhereParts.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill the DataSet Adapter with records
                    GetDataSetLike = New clsDsiInventoryMove
                    sdaAdapter.Fill(GetDataSetLike, "iInventoryMove")
                End Using
            End Using


        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove""" _
             & ": " & ex.Message _
             , ex)
        End Try
    End Function


    ''' <summary>
    ''' Retrieves a DataSet from table "iInventoryMove".
    ''' String criteria are compared with a "LIKE" clause, so wildcards in their 
    ''' values allow partial matches; other criteria are compared for equality.
    ''' </summary>
    ''' <param name="strOrderBy">The Order By clause is used as a part of the string-based SQL statement 
    '''   used to create the basis for the DataTable information.</param>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataSet information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <param name="aspParams">A list of SqlParameter objects used to restrict data retrieved from the 
    '''   table. The list of parameters must found in table "iInventoryMove" and will be used in a AND 
    '''   manner.</param>
    ''' <returns>A populated DataSet from table "iInventoryMove"</returns>
    Friend Shared Function GetDataSetLikeSort(strOrderBy As String _
        , scConnection As SqlConnection _
        , ParamArray aspParams() As SqlParameter) As clsDsiInventoryMove
        Try

            Dim alstWhereParts As New List(Of String)

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                  & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]"

            Dim strSql As String = cstrSqlSelect

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    alstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If alstWhereParts.Count > 0 Then strSql &= " WHERE " & _
                Join(alstWhereParts.ToArray, " AND ")

            ' As in GetDataSetSort, ORDER BY has to come after the WHERE built above.
            strSql &= " ORDER BY " & BuildOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill the DataSet Adapter with records
                    GetDataSetLikeSort = New clsDsiInventoryMove
                    sdaAdapter.Fill(GetDataSetLikeSort, "iInventoryMove")
                End Using
            End Using


        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove""" _
             & ": " & ex.Message _
             , ex)
        End Try
    End Function

#End Region
#Region "GetDataSet By Primary Key"

    ''' <summary>
    ''' Retrieves a DataSet from table "iInventoryMove" using an 
    ''' value for field "InventoryMoveID" as criteria.
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataSet information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <param name="lngInventoryMoveID">A value for field "InventoryMoveID"  
    '''   of table "iInventoryMove" used to select a record from the table.</param>
    ''' <returns>A populated DataSet from table "iInventoryMove"</returns>
    Friend Shared Function GetDataSet(scConnection As SqlConnection _
        , lngInventoryMoveID As Long) As clsDsiInventoryMove

        Try

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                  & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]" _
                & " WHERE [InventoryMoveID] = @InventoryMoveID"

            Using scCommand As New SqlCommand(cstrSqlSelect, scConnection)
                ' AddWithValue infers the parameter type from the Long argument, so the value is
                ' sent as bigint.
                scCommand.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill the DataSet Adapter with records
                    GetDataSet = New clsDsiInventoryMove
                    ' No matching row gives a DataSet whose table is empty, not Nothing.
                    sdaAdapter.Fill(GetDataSet, "iInventoryMove")
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove""" _
             & ": " & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves a DataSet from table "iInventoryMove" using an 
    ''' value for field "InventoryMoveID" as criteria.
    ''' </summary>
    ''' <param name="strOrderBy">The Order By clause is used as a part of the string-based SQL statement 
    '''   used to create the basis for the DataTable information.</param>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataSet information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <param name="lngInventoryMoveID">A value for field "InventoryMoveID"  
    '''   of table "iInventoryMove" used to select a record from the table.</param>
    ''' <returns>A populated DataSet from table "iInventoryMove"</returns>
    Friend Shared Function GetDataSetSort(strOrderBy As String _
        , scConnection As SqlConnection _
        , lngInventoryMoveID As Long) As clsDsiInventoryMove

        Try

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                  & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]" _
                & " WHERE [InventoryMoveID] = @InventoryMoveID"

            ' BuildOrderBy still requires a valid column here, and an empty clause throws even
            ' though the WHERE selects by a single id.
            Dim strSql As String = cstrSqlSelect _
                                        & " ORDER BY " & BuildOrderBy(strOrderBy)

            Using scCommand As New SqlCommand(strSql, scConnection)
                scCommand.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill the DataSet Adapter with records
                    GetDataSetSort = New clsDsiInventoryMove
                    sdaAdapter.Fill(GetDataSetSort, "iInventoryMove")
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiInventoryMove.GetDataSet: Error retrieving data from table ""iInventoryMove""" _
             & ": " & ex.Message, ex)
        End Try
    End Function

#End Region


#Region "GetRecord"


    ''' <summary>
    ''' Retrieves specific columns and a single row of information from table 
    ''' "iInventoryMove" through a typed DataSet. 
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataSet information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <returns>A DataSet from table "iInventoryMove"</returns>
    Friend Shared Function GetRecord(scConnection As SqlConnection _
        , lngInventoryMoveID As Long) As clsDsiInventoryMove
        Try

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                  & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]" _
                & " WHERE [InventoryMoveID] = @InventoryMoveID"

            Using scCommand As New SqlCommand(cstrSqlSelect, scConnection)
                scCommand.Parameters.AddWithValue("@InventoryMoveID", lngInventoryMoveID)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill the DataSet Adapter with records
                    GetRecord = New clsDsiInventoryMove
                    ' Every row with this id is loaded; the count is not checked here, and no
                    ' match leaves the table empty.
                    sdaAdapter.Fill(GetRecord, "iInventoryMove")
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
                "clsDbiInventoryMove.GetRecord: Error retrieving data from table ""iInventoryMove""" _
                    & ": " & ex.Message _
            , ex)
        End Try
    End Function

    ''' <summary>
    ''' Retrieves records from table "iInventoryMove" with criteria
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataRow information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <param name="aspParams">A list of SqlParameter objects used to restrict data retrieved from the 
    '''   table. The list of parameters must found in table "iInventoryMove" and will be used in a AND 
    '''   manner.</param>
    ''' <returns>A populated DataSet from table "iInventoryMove"</returns>
    Friend Shared Function GetRecord(scConnection As SqlConnection _
        , ParamArray aspParams() As SqlParameter) As clsDsiInventoryMove

        Try

            Dim alstWhereParts As New List(Of String)

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                  & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]"

            Dim strSql As String = cstrSqlSelect

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                alstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If alstWhereParts.Count > 0 Then strSql &= " WHERE " & _
                Join(alstWhereParts.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill the DataSet Adapter with records
                    GetRecord = New clsDsiInventoryMove
                    ' With no parameters the whole table is loaded into the returned DataSet.
                    sdaAdapter.Fill(GetRecord, "iInventoryMove")
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiInventoryMove.GetRecord: Error retrieving data from table ""iInventoryMove""" _
                 & ": " & ex.Message _
             , ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves records from table "iInventoryMove".
    ''' String criteria are compared with a "LIKE" clause, so wildcards in their 
    ''' values allow partial matches; other criteria are compared for equality.
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataSet information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <param name="aspParams">A list of SqlParameter objects used to restrict data retrieved from the 
    '''   table. The list of parameters must found in table "iInventoryMove" and will be used in a AND 
    '''   manner.</param>
    ''' <returns>A populated DataSet from table "iInventoryMove"</returns>
    Friend Shared Function GetRecordLike(scConnection As SqlConnection _
        , ParamArray aspParams() As SqlParameter) As clsDsiInventoryMove
        Try

            Dim alstWhereParts As New List(Of String)

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                  & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]"

            Dim strSql As String = cstrSqlSelect

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                If TypeOf spParam.Value Is String Then
                    alstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If alstWhereParts.Count > 0 Then strSql &= " WHERE " & _
                Join(alstWhereParts.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    ' Fill the DataSet Adapter with records
                    GetRecordLike = New clsDsiInventoryMove
                    sdaAdapter.Fill(GetRecordLike, "iInventoryMove")
                End Using
            End Using


        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiInventoryMove.GetRecord: Error retrieving data from table ""iInventoryMove""" _
             & ": " & ex.Message _
             , ex)
        End Try
    End Function


#End Region

#Region "GetDataRow"


    ''' <summary>
    ''' Retrieves specific columns and a single row of information from table 
    ''' "iInventoryMove" through a typed DataRow. 
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataSet information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <param name="stTransaction">Transaction that will be applied to the retrieval of information.</param>
    ''' <returns>A DataRow from table "iInventoryMove"</returns>
    Friend Shared Function GetDataRow(scConnection As SqlConnection _
       , stTransaction As SqlTransaction) As clsDbiInventoryMove.clsDriInventoryMove
        Dim driReturnValue As clsDbiInventoryMove.clsDriInventoryMove = Nothing

        Try

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                      & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]"

            ' The command joins the caller's transaction. SqlClient requires this when the
            ' connection has a pending local transaction, and the transaction must belong to
            ' scConnection. Nothing may be passed when no transaction is pending.
            Using scCommand As New SqlCommand(cstrSqlSelect, scConnection, stTransaction)
                Using sdaAdapter As New SqlDataAdapter(scCommand)
                    Using dtItem As New clsDbiInventoryMove.clsDtiInventoryMove
                        sdaAdapter.Fill(dtItem)
                        ' With no WHERE and no ORDER BY the whole table is read and only the first
                        ' row is kept. Which row comes first is not fixed by the query.
                        If dtItem.Rows.Count > 0 Then
                            ' Zero rows leaves driReturnValue as Nothing, so callers must check
                            ' for it.
                            driReturnValue = dtItem.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove""" _
             & ": " & ex.Message _
             , ex)
        End Try

        Return driReturnValue
    End Function

    ''' <summary>
    ''' Retrieves specific columns and a single row of information from table 
    ''' "iInventoryMove" through a typed DataRow.
    ''' </summary>
    ''' <param name="scConnection">Connection object to be used to retrieve the DataSet information. 
    '''   The connection is not explicitly opened nor closed in this function. It is the 
    '''   responsibility of the caller to assure the connection is properly opened before passing 
    '''   the connection into this function and to properly close this connection when 
    '''   information from this table is no longer required.</param>
    ''' <param name="stTransaction">Transaction that will be applied to the retrieval of information.</param>
    ''' <param name="aspParams">A list of SqlParameter objects used to restrict data retrieved from the 
    '''   table. The list of parameters must found in table "iInventoryMove" and will be used in a AND 
    '''   manner.</param>
    ''' <returns>A DataRow from table "iInventoryMove"</returns>
    Friend Shared Function GetDataRow(scConnection As SqlConnection _
        , stTransaction As SqlTransaction _
        , ParamArray aspParams() As SqlParameter) As clsDbiInventoryMove.clsDriInventoryMove
        Dim driReturnValue As clsDbiInventoryMove.clsDriInventoryMove = Nothing

        Try

            Dim alstWhereParts As New List(Of String)

            Const cstrSqlSelect As String = "" _
                & "SELECT [InventoryMoveID], [InventoryMoveDate], [InventoryMoveUserName], [InventoryMoveInventoryID], [InventoryMoveQty] " _
                  & ", [inventoryMoveSiteName], [InventoryMoveLocationName] " _
                    & "FROM [iInventoryMove]"

            Dim strSql As String = cstrSqlSelect

            For Each spParam As SqlParameter In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException( _
                    "Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)

                alstWhereParts.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            If alstWhereParts.Count > 0 Then strSql &= " WHERE " & _
                Join(alstWhereParts.ToArray, " AND ")

            Using scCommand As New SqlCommand(strSql, scConnection, stTransaction)

                scCommand.Parameters.AddRange(aspParams)

                Using sdaAdapter As New SqlDataAdapter(scCommand)

                    Using dtItem As New clsDbiInventoryMove.clsDtiInventoryMove

                        ' Fill the DataTable with records
                        sdaAdapter.Fill(dtItem)

                        If dtItem.Rows.Count > 0 Then
                            ' Only the first matching row is returned. Any further matches are
                            ' read and discarded, and no match returns Nothing.
                            driReturnValue = dtItem.Rows(0)
                        End If

                    End Using

                End Using
            End Using

        Catch exThreadAbort As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
             "clsDbiInventoryMove.GetDataRow: Error retrieving data from table ""iInventoryMove""" _
             & ": " & ex.Message, ex)
        End Try

        Return driReturnValue
    End Function

#End Region


#End Region

#Region "Private Methods"

    ''' <summary>
    ''' These are the only column names BuildOrderBy will emit. They mirror the SELECT list used by
    ''' every method, including the lower-case "inventoryMoveSiteName". A column added to the SELECT
    ''' cannot be sorted on until it is also added here.
    ''' </summary>
    Private Shared ReadOnly mastrOrderByColumns() As String = { _
        "InventoryMoveID", "InventoryMoveDate", "InventoryMoveUserName", "InventoryMoveInventoryID", "InventoryMoveQty" _
        , "inventoryMoveSiteName", "InventoryMoveLocationName"}


#End Region

End Class
