Imports System.Data.SqlClient

Partial Friend NotInheritable Class clsDbiTransfer

#Region " SELECT "

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataTable()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Returns a populated data table of records from the
    '                   "iTransfer" table of the "CyrofenInventory - Data" database.
    '
    '   Arguments:      scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   aspParams           - Zero or more SqlClient.SqlParameter
    '                                         objects used to filter the list
    '                                         of records.
    '
    '                   ex. GetDataTable(scConnection,
    '                                    New SqlParameter("@Param1", param1Value),
    '                                    New SqlParameter("@Param2", param2Value),
    '                                    New SqlParameter("@Param3", param3Value))
    '
    '                   "AND" operator used between parameters automatically.
    '
    '
    '                   NOTE: SqlParameter names must have a leading "@"
    '                   character, and must match the field names of the table
    '                   exactly.
    '
    '   Returns:        Populated clsDtiTransfer (inherits DataTable) object.
    '
    '*****************************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal ParamArray aspParams() As SqlParameter) _
                                        As clsDtiTransfer
        Try
            Dim strParams As New List(Of String)
            ' Filters may name any column of [iTransfer], not only these three. The returned rows
            ' still carry only TransferID, InventoryItemTrackingID and TransferQty.
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer]"
            For Each parm As SqlParameter In aspParams
                ' Every parameter is checked before any SQL is sent, so one bad name ends the call
                ' and nothing is read. The exception raised here is caught by the general Catch
                ' below and comes back wrapped, with this message on the inner exception.
                If parm.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & parm.ParameterName)
                Else
                    ' Trim("@"c) strips every leading and trailing "@". So "@TransferQty" becomes
                    ' the clause "[TransferQty] = @TransferQty". The bracketed name must be a real
                    ' column of [iTransfer], and the text after "=" is the parameter's own name so
                    ' its value binds. A misspelled name is only caught by the server when the
                    ' query runs.
                    strParams.Add("[" & parm.ParameterName.Trim("@"c) & "] = " & parm.ParameterName)
                End If
            Next
            If strParams.Count > 0 Then
                ' With two filters this gives " WHERE [TransferQty] = @TransferQty AND
                ' [TransferID] = @TransferID". With no filters the list is empty, no WHERE is
                ' added, and every row of [iTransfer] is read.
                strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
            End If
            ' Returning inside the Using blocks disposes the command and adapter on the way out.
            ' The filled table does not depend on either of them.
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' AddRange attaches these SqlParameter objects to this command's collection.
                ' Passing the same objects into a second call makes the collection refuse them,
                ' and that error comes back wrapped below. Callers should build fresh parameters
                ' for each call.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtiReturn As New clsDtiTransfer()
                    ' Fill opens the connection if it is closed and closes it again afterwards. It
                    ' leaves an already open connection open. The connection belongs to the caller
                    ' and is never disposed here. When no row matches, an empty table is returned
                    ' rather than Nothing.
                    adSelect.Fill(dtiReturn)
                    Return dtiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            ' Must stay ahead of the general Catch, since Catch clauses are tried in order. This
            ' lets a thread abort pass out as itself instead of being turned into an
            ' ApplicationException.
            Throw
        Catch ex As Exception
            ' The original exception, for example a SqlException for a bad column name, is kept as
            ' InnerException. Only its Message is copied into the new text.
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataTableSort()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Returns a populated data table of records from the
    '                   "iTransfer" table of the "CyrofenInventory - Data" database.
    '
    '   Arguments:      strOrderBy          - Contains the SQL order by clause.
    '
    '                   scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   aspParams           - Zero or more SqlClient.SqlParameter
    '                                         objects used to filter the list
    '                                         of records.
    '
    '                   ex. GetDataTable(scConnection,
    '                                    New SqlParameter("@Param1", param1Value),
    '                                    New SqlParameter("@Param2", param2Value),
    '                                    New SqlParameter("@Param3", param3Value))
    '
    '                   "AND" operator used between parameters automatically.
    '
    '
    '                   NOTE: SqlParameter names must have a leading "@"
    '                   character, and must match the field names of the table
    '                   exactly.
    '
    '   Returns:        Populated clsDtiTransfer (inherits DataTable) object.
    '
    '*****************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) _
                                            As clsDtiTransfer
        Try
            Dim strParams As New List(Of String)
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer]"
            For Each parm As SqlParameter In aspParams
                ' The same "@" rule as the unsorted version applies. Nothing is sent to the server
                ' until every name has passed.
                If parm.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & parm.ParameterName)
                Else
                    ' Each filter becomes "[Column] = @Column", with the column taken from the
                    ' parameter name.
                    strParams.Add("[" & parm.ParameterName.Trim("@"c) & "] = " & parm.ParameterName)
                End If
            Next
            If strParams.Count > 0 Then
                ' Without filters the query reads the whole table, and the sort below still
                ' applies.
                strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
            End If
            ' The ORDER BY text is placed after the WHERE clause, as SQL requires, and is inserted
            ' exactly as given. It must be a column list without the keyword, such as
            ' "[TransferQty] DESC". An empty string leaves a bare ORDER BY that the server
            ' rejects, and that error is returned wrapped.
            strSQL &= " ORDER BY " & strOrderBy
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' These parameter objects become owned by this command's collection, so they
                ' cannot be reused in another call.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtiReturn As New clsDtiTransfer()
                    ' An empty result still returns a typed table, in the order given by
                    ' strOrderBy.
                    adSelect.Fill(dtiReturn)
                    Return dtiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            ' Rethrown before the general handler so an abort is not reported as a data error.
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataTableLike()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Returns a populated data table of records from the
    '                   "iTransfer" table of the "CyrofenInventory - Data" database.
    '
    '                   SqlParamter objects with types of [Char], [VarChar], [Text]
    '                   or [NText] are evaluated using the SQL "LIKE" rather than
    '                   the equals ('=') operator.  NOTE: It is up to the calling
    '                   code to add wildcards to the value of the parameter.
    '
    '   Arguments:      scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   aspParams           - Zero or more SqlClient.SqlParameter
    '                                         objects used to filter the list
    '                                         of records. NOTE: SqlParameter names
    '                                         must have a leading "@" character, and
    '                                         must match the field names of the table
    '                                         exactly.
    '
    '                   ex. GetDataTableLike(scConnection,
    '                                    New SqlParameter("@Param1", "abc%"),
    '                                    New SqlParameter("@Param2", "%def%" & vbLf & "%ghi"),
    '                                    New SqlParameter("@Param3", param3Value))
    '
    '                   "AND" operator used between parameters automatically.
    '
    '   Returns:        Populated clsDtiTransfer (inherits DataTable) object.
    '
    '*****************************************************************************
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, _
                                            ByVal ParamArray aspParams() As SqlParameter) _
                                            As clsDtiTransfer
        Try
            Dim strParams As New List(Of String)
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer]"
            For Each parm As SqlParameter In aspParams
                If parm.ParameterName.StartsWith("@") = False Then
                    ' A name without "@" stops the call here. The message reaches the caller as
                    ' the inner exception of the wrapped error.
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & parm.ParameterName)
                Else
                    ' The LIKE/= choice is made from the run-time type of the parameter's Value,
                    ' not its SqlDbType. A String value always gets LIKE, even when SqlDbType is
                    ' set to a number type. A VarChar parameter whose Value is not a String gets
                    ' "=". For example, "@TransferID" with the value "12%" produces "[TransferID]
                    ' LIKE @TransferID".
                    If TypeOf parm.Value Is String Then
                        ' The value is passed to LIKE unchanged, so "%", "_" and "[" in it act as
                        ' pattern characters. For example, "abc%" matches "abc" and "abcdef". A
                        ' value with no pattern characters matches about as equality would.
                        strParams.Add("[" & parm.ParameterName.Trim("@"c) & _
                                      "] LIKE " & parm.ParameterName)
                    Else
                        ' Nothing and DBNull.Value are not Strings, so they land here as "=
                        ' @Name". An equality test against NULL matches no rows under the server's
                        ' standard NULL handling.
                        strParams.Add("[" & parm.ParameterName.Trim("@"c) & _
                                      "] = " & parm.ParameterName)
                    End If
                End If
            Next
            If strParams.Count > 0 Then
                ' All clauses, LIKE and "=" alike, are combined with AND. For example, "abc%" on
                ' one column and 5 on another gives "[A] LIKE @A AND [B] = @B".
                strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
            End If
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' Values, including wildcard strings, travel as parameters and are never joined
                ' into the SQL text.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtiReturn As New clsDtiTransfer()
                    ' No matching rows gives an empty typed table.
                    adSelect.Fill(dtiReturn)
                    Return dtiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataTableLikeSort()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Returns a populated data table of records from the
    '                   "iTransfer" table of the "CyrofenInventory - Data" database.
    '
    '                   SqlParamter objects with types of [Char], [VarChar], [Text]
    '                   or [NText] are evaluated using the SQL "LIKE" rather than
    '                   the equals ('=') operator.  NOTE: It is up to the calling
    '                   code to add wildcards to the value of the parameter.
    '
    '   Arguments:      strOrderBy          - Contains the SQL order by 
    '                                         clause.
    '
    '                   scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   aspParams           - Zero or more SqlClient.SqlParameter
    '                                         objects used to filter the list
    '                                         of records. NOTE: SqlParameter names
    '                                         must have a leading "@" character, and
    '                                         must match the field names of the table
    '                                         exactly.
    '
    '                   ex. GetDataTableLike(scConnection,
    '                                    New SqlParameter("@Param1", "abc%"),
    '                                    New SqlParameter("@Param2", "%def%" & vbLf & "%ghi"),
    '                                    New SqlParameter("@Param3", param3Value))
    '
    '                   "AND" operator used between parameters automatically.
    '
    '   Returns:        Populated clsDtiTransfer (inherits DataTable) object.
    '
    '*****************************************************************************
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                                                ByVal scConnection As SqlConnection, _
                                                ByVal ParamArray aspParams() As SqlParameter) _
                                                As clsDtiTransfer
        Try
            Dim strParams As New List(Of String)
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer]"
            For Each parm As SqlParameter In aspParams
                If parm.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & parm.ParameterName)
                Else
                    ' As in GetDataTableLike, only a String Value selects LIKE. Any other Value
                    ' type, including DBNull, selects "=".
                    If TypeOf parm.Value Is String Then
                        strParams.Add("[" & parm.ParameterName.Trim("@"c) & _
                                      "] LIKE " & parm.ParameterName)
                    Else
                        strParams.Add("[" & parm.ParameterName.Trim("@"c) & _
                                      "] = " & parm.ParameterName)
                    End If
                End If
            Next
            If strParams.Count > 0 Then
                strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
            End If
            ' The sort text is added after the WHERE clause and is inserted as given.
            strSQL &= " ORDER BY " & strOrderBy
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtiReturn As New clsDtiTransfer()
                    ' Rows are filled in the order produced by the ORDER BY.
                    adSelect.Fill(dtiReturn)
                    Return dtiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataTable()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Similar to the above function, except the records
    '                   returned are filtered for the values of the Primary
    '                   Key field(s).
    '
    '   Arguments:      scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   see Class Field definitions..
    '
    '   Returns:        A populated clsDtiTransfer (inherits DataTable) object.
    '
    '*****************************************************************************
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                                        ByVal lngTransferID As Long) As clsDtiTransfer
        Try
            ' This overload filters only on [TransferID] and takes no other conditions.
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer] " & _
                "WHERE [TransferID] = @TransferID"
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the parameter type from the Long, so the value is sent as a
                ' bigint. No match returns an empty table.
                cmdSelect.Parameters.AddWithValue("@TransferID", lngTransferID)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtiReturn As New clsDtiTransfer()
                    adSelect.Fill(dtiReturn)
                    Return dtiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataTableSort()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Similar to the above function, except the records
    '                   returned are filtered for the values of the Primary
    '                   Key field(s).
    '
    '   Arguments:      strOrderBy          - Contains the SQL order by clause.
    '
    '                   scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   see Class Field definitions..
    '
    '   Returns:        A populated clsDtiTransfer (inherits DataTable) object.
    '
    '*****************************************************************************
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                                            ByVal scConnection As SqlConnection, _
                                            ByVal lngTransferID As Long) As clsDtiTransfer
        Try
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer] " & _
                "WHERE [TransferID] = @TransferID " & _
                "ORDER BY " & strOrderBy
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' The value is sent as a bigint, taken from the Long argument.
                cmdSelect.Parameters.AddWithValue("@TransferID", lngTransferID)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dtiReturn As New clsDtiTransfer()
                    ' A TransferID with no row gives an empty table.
                    adSelect.Fill(dtiReturn)
                    Return dtiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataTable: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataSet()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Returns a populated dataset of records from the
    '                   "iTransfer" table of the "CyrofenInventory - Data" database.
    '
    '   Arguments:      scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '   Returns:        A populated clsDsiTransfer (inherits DataSet).
    '                   The populated data table will have the tablename
    '                   "iTransfer".
    '
    '*****************************************************************************
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) As _
                                      clsDsiTransfer
        Try
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer]"
            ' There is no filter here, so every row of [iTransfer] is read.
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiReturn As New clsDsiTransfer()
                    ' The source table name "iTransfer" decides where the rows go. If the typed
                    ' set already holds a table by that name, the rows fill it. Otherwise Fill
                    ' creates a new table with that name.
                    adSelect.Fill(dsiReturn, "iTransfer")
                    ' An empty [iTransfer] still returns the data set, with no rows in its
                    ' "iTransfer" table.
                    Return dsiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataSetSort()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Returns a populated dataset of records from the
    '                   "iTransfer" table of the "CyrofenInventory - Data" database.
    '
    '   Arguments:      strOrderBy          - Contains the SQL order 
    '                                         by clause.
    '
    '                   scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '   Returns:        A populated clsDsiTransfer (inherits DataSet).
    '                   The populated data table will have the tablename
    '                   "iTransfer".
    '
    '*****************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection) As _
                                          clsDsiTransfer
        Try
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer] " & _
                "ORDER BY " & strOrderBy
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiReturn As New clsDsiTransfer()
                    ' The same "iTransfer" table name is needed here so the rows land in the typed
                    ' set's table.
                    adSelect.Fill(dsiReturn, "iTransfer")
                    Return dsiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataSet()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Returns a populated dataset of records from the
    '                   "iTransfer" table of the "CyrofenInventory - Data" database.
    '
    '   Arguments:      scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   aspParams           - Zero or more SqlClient.SqlParameter
    '                                         objects used to filter the list
    '                                         of records.
    '
    '                   ex. GetDataSet(scConnection,
    '                                  New SqlParameter("@Param1", param1Value),
    '                                  New SqlParameter("@Param2", param2Value),
    '                                  New SqlParameter("@Param3", param3Value))
    '
    '                   "AND" operator used between parameters automatically.
    '
    '                   NOTE: SqlParameter names must have a leading "@"
    '                   character, and must match the field names of the table
    '                   exactly.
    '
    '   Returns:        A populated clsDsiTransfer (inherits DataSet).
    '                   The populated data table will have the tablename
    '                   "iTransfer".
    '
    '*****************************************************************************
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal ParamArray aspParams() As SqlParameter) As _
                                      clsDsiTransfer
        Try
            Dim strParams As New List(Of String)
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer]"
            For Each parm As SqlParameter In aspParams
                If parm.ParameterName.StartsWith("@") = False Then
                    ' Raised before any SQL runs. The general Catch below returns it wrapped.
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & parm.ParameterName)
                Else
                    ' Example: "@InventoryItemTrackingID" becomes "[InventoryItemTrackingID] =
                    ' @InventoryItemTrackingID".
                    strParams.Add("[" & parm.ParameterName.Trim("@"c) & "] = " & parm.ParameterName)
                End If
            Next
            If strParams.Count > 0 Then
                ' Zero filters means no WHERE, so the whole table is read into the set.
                strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
            End If
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' The SqlParameter objects are attached to this command and cannot be passed into
                ' another call afterwards.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiReturn As New clsDsiTransfer()
                    ' Rows go into the set's table named "iTransfer". Fill creates that table if
                    ' the set lacks it.
                    adSelect.Fill(dsiReturn, "iTransfer")
                    Return dsiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataSetSort()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Returns a populated dataset of records from the
    '                   "iTransfer" table of the "CyrofenInventory - Data" database.
    '
    '   Arguments:      strOrderBy          - Contains the SQL order 
    '                                         by clause.
    '
    '                   scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   aspParams           - Zero or more SqlClient.SqlParameter
    '                                         objects used to filter the list
    '                                         of records.
    '
    '                   ex. GetDataSet(scConnection,
    '                                  New SqlParameter("@Param1", param1Value),
    '                                  New SqlParameter("@Param2", param2Value),
    '                                  New SqlParameter("@Param3", param3Value))
    '
    '                   "AND" operator used between parameters automatically.
    '
    '                   NOTE: SqlParameter names must have a leading "@"
    '                   character, and must match the field names of the table
    '                   exactly.
    '
    '   Returns:        A populated clsDsiTransfer (inherits DataSet).
    '                   The populated data table will have the tablename
    '                   "iTransfer".
    '
    '*****************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As _
                                          clsDsiTransfer
        Try
            Dim strParams As New List(Of String)
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer]"
            For Each parm As SqlParameter In aspParams
                If parm.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & parm.ParameterName)
                Else
                    strParams.Add("[" & parm.ParameterName.Trim("@"c) & "] = " & parm.ParameterName)
                End If
            Next
            If strParams.Count > 0 Then
                strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
            End If
            ' ORDER BY must come after the WHERE clause, so it is appended last.
            strSQL &= " ORDER BY " & strOrderBy
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiReturn As New clsDsiTransfer()
                    ' The sorted rows fill the "iTransfer" table of the set.
                    adSelect.Fill(dsiReturn, "iTransfer")
                    Return dsiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataSetLike()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Returns a populated dataset of records from the
    '                   "iTransfer" table of the "CyrofenInventory - Data" database.
    '
    '                   SqlParamter objects with types of [Char], [VarChar], [Text]
    '                   or [NText] are evaluated using the SQL "LIKE" rather than
    '                   the equals ('=') operator.  NOTE: It is up to the calling
    '                   code to add wildcards to the value of the parameter.
    '
    '   Arguments:      scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   aspParams           - Zero or more SqlClient.SqlParameter
    '                                         objects used to filter the list
    '                                         of records.
    '
    '                   ex. GetDataSet(scConnection,
    '                                  New SqlParameter("@Param1", param1Value),
    '                                  New SqlParameter("@Param2", param2Value),
    '                                  New SqlParameter("@Param3", param3Value))
    '
    '                   "AND" operator used between parameters automatically.
    '
    '                   NOTE: SqlParameter names must have a leading "@"
    '                   character, and must match the field names of the table
    '                   exactly.
    '
    '   Returns:        A populated clsDsiTransfer (inherits DataSet).
    '                   The populated data table will have the tablename
    '                   "iTransfer".
    '
    '*****************************************************************************
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, _
                                          ByVal ParamArray aspParams() As SqlParameter) As _
                                          clsDsiTransfer
        Try
            Dim strParams As New List(Of String)
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer]"
            For Each parm As SqlParameter In aspParams
                If parm.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & parm.ParameterName)
                Else
                    ' LIKE is chosen only when the Value is a .NET String. The caller supplies any
                    ' "%" or "_" wildcards, and they are matched as patterns.
                    If TypeOf parm.Value Is String Then
                        strParams.Add("[" & parm.ParameterName.Trim("@"c) & _
                                      "] LIKE " & parm.ParameterName)
                    Else
                        ' Numbers, dates, Nothing and DBNull all take the equality form. DBNull
                        ' matches no rows.
                        strParams.Add("[" & parm.ParameterName.Trim("@"c) & _
                                      "] = " & parm.ParameterName)
                    End If
                End If
            Next
            If strParams.Count > 0 Then
                strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
            End If
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' Pattern strings are bound as parameter values and never written into the SQL
                ' text.
                cmdSelect.Parameters.AddRange(aspParams)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiReturn As New clsDsiTransfer()
                    ' No match still returns the set, with an empty "iTransfer" table.
                    adSelect.Fill(dsiReturn, "iTransfer")
                    Return dsiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataSetLikeSort()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Returns a populated dataset of records from the
    '                   "iTransfer" table of the "CyrofenInventory - Data" database.
    '
    '                   SqlParamter objects with types of [Char], [VarChar], [Text]
    '                   or [NText] are evaluated using the SQL "LIKE" rather than
    '                   the equals ('=') operator.  NOTE: It is up to the calling
    '                   code to add wildcards to the value of the parameter.
    '
    '   Arguments:      strOrderBy          - Contains the SQL order 
    '                                         by clause.
    '
    '                   scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   aspParams           - Zero or more SqlClient.SqlParameter
    '                                         objects used to filter the list
    '                                         of records.
    '
    '                   ex. GetDataSet(scConnection,
    '                                  New SqlParameter("@Param1", param1Value),
    '                                  New SqlParameter("@Param2", param2Value),
    '                                  New SqlParameter("@Param3", param3Value))
    '
    '                   "AND" operator used between parameters automatically.
    '
    '                   NOTE: SqlParameter names must have a leading "@"
    '                   character, and must match the field names of the table
    '                   exactly.
    '
    '   Returns:        A populated clsDsiTransfer (inherits DataSet).
    '                   The populated data table will have the tablename
    '                   "iTransfer".
    '
    '*****************************************************************************
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                                              ByVal scConnection As SqlConnection, _
                                              ByVal ParamArray aspParams() As SqlParameter) As _
                                              clsDsiTransfer
        Try
            Dim strParams As New List(Of String)
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer]"
            For Each parm As SqlParameter In aspParams
                If parm.ParameterName.StartsWith("@") = False Then
                    Throw New ApplicationException("Parameter name missing leading '@'. " & _
                                                   "Parameter: " & parm.ParameterName)
                Else
                    ' Only a String Value triggers LIKE. The declared SqlDbType plays no part in
                    ' the choice.
                    If TypeOf parm.Value Is String Then
                        strParams.Add("[" & parm.ParameterName.Trim("@"c) & _
                                      "] LIKE " & parm.ParameterName)
                    Else
                        strParams.Add("[" & parm.ParameterName.Trim("@"c) & _
                                      "] = " & parm.ParameterName)
                    End If
                End If
            Next
            If strParams.Count > 0 Then
                strSQL &= " WHERE " & Join(strParams.ToArray, " AND ")
            End If
            ' The sort follows any LIKE or "=" conditions and is inserted as written.
            strSQL &= " ORDER BY " & strOrderBy
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiReturn As New clsDsiTransfer()
                    ' The rows arrive in the ORDER BY order, inside the set's "iTransfer" table.
                    adSelect.Fill(dsiReturn, "iTransfer")
                    Return dsiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            ' Kept before the general Catch so an abort passes through unwrapped.
            Throw
        Catch ex As Exception
            ' The original exception stays available as InnerException.
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataSet()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Similar to the above function, except the records
    '                   returned are filtered for the values of the Primary
    '                   Key field(s).
    '
    '   Arguments:      scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   see Class Field definitions..
    '
    '   Returns:        A populated clsDsiTransfer (inherits DataSet) object.
    '                   The populated data table will have the tablename
    '                   "iTransfer".
    '
    '*****************************************************************************
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                                      ByVal lngTransferID As Long) As _
                                      clsDsiTransfer
        Try
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer] " & _
                "WHERE [TransferID] = @TransferID"
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' The Long is sent as a bigint parameter. An unknown TransferID gives an empty
                ' "iTransfer" table.
                cmdSelect.Parameters.AddWithValue("@TransferID", lngTransferID)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiReturn As New clsDsiTransfer()
                    adSelect.Fill(dsiReturn, "iTransfer")
                    Return dsiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

    '*****************************************************************************
    '
    '   Class Name:     clsDbiTransfer
    '   Procedure Name: GetDataSetSort()
    '       Method of:  clsDbiTransfer
    '       Project:    Cyrofen Inventory Manager
    '
    '   Description:    Similar to the above function, except the records
    '                   returned are filtered for the values of the Primary
    '                   Key field(s).
    '
    '   Arguments:      strOrderBy          - Contains the SQL order by clause.
    '
    '                   scConnection        - A System.Data.SqlClient.SqlConnection
    '                                         object with a valid ConnectionString
    '                                         property which will specify the
    '                                         database to use.
    '
    '                   see Class Field definitions..
    '
    '   Returns:        A populated clsDsiTransfer (inherits DataSet) object.
    '                   The populated data table will have the tablename
    '                   "iTransfer".
    '
    '*****************************************************************************
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                                          ByVal scConnection As SqlConnection, _
                                          ByVal lngTransferID As Long) As _
                                          clsDsiTransfer
        Try
            Dim strSQL As String = "SELECT [TransferID], [InventoryItemTrackingID], " & _
                "[TransferQty] " & _
                "FROM [iTransfer] " & _
                "WHERE [TransferID] = @TransferID " & _
                "ORDER BY " & strOrderBy
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddWithValue("@TransferID", lngTransferID)
                Using adSelect As New SqlDataAdapter(cmdSelect)
                    Dim dsiReturn As New clsDsiTransfer()
                    ' The "iTransfer" name routes the rows into the typed set's table of that
                    ' name.
                    adSelect.Fill(dsiReturn, "iTransfer")
                    Return dsiReturn
                End Using
            End Using
        Catch exAbort As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiTransfer.GetDataSet: Error retrieving data from table " & _
                                           """iTransfer"": " & ex.Message, ex)
        End Try
    End Function

#End Region

End Class
