' Reads rows of the iStockTakeLevel table into typed data objects, either as a whole filled data
' set or as one data row. The GetDataSet, GetRecord and GetDataRow variants all select the same
' five columns. When a variant takes SqlParameter objects, it turns each parameter name into a
' WHERE condition on the column of the same name and joins the conditions with AND. The Like
' variants use LIKE for string values, and the Sort variants append a caller-supplied ORDER BY.
' Variants with a SqlTransaction run their command inside it and return only the first matching
' row. Any failure, except a thread abort, is rethrown wrapped in an ApplicationException that
' keeps the original as its inner exception.
Option Explicit On
Option Infer Off

Imports System.Data.SqlClient
Imports System.Threading


Partial Friend NotInheritable Class clsDbiStockTakeLevel

#Region " Methods - GetDataSet "

    ''' <summary>
    ''' Returns every row that matches all the supplied parameters, sorted by strOrderBy. With no
    ''' parameters there is no WHERE clause and the whole table comes back sorted.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
                        ByVal strOrderBy As String, _
                        ByVal scConnection As SqlConnection, _
                        ByVal ParamArray aspParams As SqlParameter() _
                        ) As clsDsiStockTakeLevel

        Try
            ' Setup the WHERE filter
            Dim strFilter As New List(Of String)
            Dim strSQL As String

            ' Setup the basic SELECT statement
            strSQL = "SELECT " & _
                     "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                     "FROM [iStockTakeLevel]"

            ' Setup the where filter
            For Each spParam As SqlParameter In aspParams
                ' Column names come from parameter names, so a name without the leading '@' is
                ' rejected. Because this throw sits inside the Try, the generic Catch below
                ' catches it and wraps it a second time, so the caller sees the '@' message nested
                ' in the retrieval error.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' For example, a parameter "@InventoryID" yields "[InventoryID] = @InventoryID".
                ' Trim removes '@' from both ends of the name, and the bracketed name must match a
                ' real column or the query fails at execution.
                strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Add the WHERE filter to the SELECT if required
            If strFilter.Count > 0 Then strSQL &= " WHERE " & Join(strFilter.ToArray(), " AND ")
            ' strOrderBy is appended as raw SQL text after the WHERE clause, not as a parameter,
            ' so it must be a valid column list such as "[StockTakeLevelDateStamp] DESC". An empty
            ' string leaves a dangling ORDER BY and the statement fails.
            strSQL &= " ORDER BY " & strOrderBy

            ' Get the data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' The caller's own SqlParameter objects are attached here. A parameter object
                ' already held by another command's collection cannot be added again, so each call
                ' needs fresh parameter objects.
                cmdSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Dim dstData As New clsDsiStockTakeLevel
                    ' Fill opens the connection if it is closed and closes it again afterwards.
                    ' The table name "iStockTakeLevel" directs the rows into that table of the
                    ' typed data set.
                    sdaAdapter.Fill(dstData, "iStockTakeLevel")
                    Return dstData
                End Using
            End Using
        Catch ex As ThreadAbortException
            ' A thread abort is rethrown unchanged, so it is not turned into an
            ' ApplicationException by the general handler below.
            Throw
        Catch ex As Exception
            ' The message adds the table name, and the original exception is kept as
            ' InnerException for diagnosis.
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Same as the filtered GetDataSet query, except that string-valued parameters are compared
    ''' with LIKE. No ORDER BY is added, so row order is whatever the server returns.
    ''' </summary>
    Friend Shared Function GetDataSetLike( _
                        ByVal scConnection As SqlConnection, _
                        ByVal ParamArray aspParams As SqlParameter() _
                        ) As clsDsiStockTakeLevel

        Try
            ' Setup the WHERE filter
            Dim strFilter As New List(Of String)
            Dim strSQL As String

            ' Setup the basic SELECT statement
            strSQL = "SELECT " & _
                     "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                     "FROM [iStockTakeLevel]"

            ' Setup the where filter
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The choice depends on the runtime type of Value. "A%" for "@InventoryID" gives
                ' "[InventoryID] LIKE @InventoryID", while the Long 42 gives "= @InventoryID". The
                ' code adds no wildcards, so a string without % or _ behaves like an equality
                ' match.
                If TypeOf spParam.Value Is String Then
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Add the WHERE filter to the SELECT if required
            If strFilter.Count > 0 Then strSQL &= " WHERE " & Join(strFilter.ToArray(), " AND ")

            ' Get the data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Dim dstData As New clsDsiStockTakeLevel
                    sdaAdapter.Fill(dstData, "iStockTakeLevel")
                    Return dstData
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Combines the Like filter with a caller-supplied ORDER BY. Parameter validation,
    ''' LIKE/equality choice and wrapping of errors work exactly as in GetDataSetLike.
    ''' </summary>
    Friend Shared Function GetDataSetLikeSort( _
                        ByVal strOrderBy As String, _
                        ByVal scConnection As SqlConnection, _
                        ByVal ParamArray aspParams As SqlParameter() _
                        ) As clsDsiStockTakeLevel

        Try
            ' Setup the WHERE filter
            Dim strFilter As New List(Of String)
            Dim strSQL As String

            ' Setup the basic SELECT statement
            strSQL = "SELECT " & _
                     "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                     "FROM [iStockTakeLevel]"

            ' Setup the where filter
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Add the WHERE filter to the SELECT if required
            If strFilter.Count > 0 Then strSQL &= " WHERE " & Join(strFilter.ToArray(), " AND ")
            ' The ORDER BY must follow the optional WHERE clause, so it is appended only after the
            ' filter has been added.
            strSQL &= " ORDER BY " & strOrderBy

            ' Get the data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Dim dstData As New clsDsiStockTakeLevel
                    sdaAdapter.Fill(dstData, "iStockTakeLevel")
                    Return dstData
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Selects the rows whose StockTakeLevelID equals the given value into a new typed data set. If
    ''' no row matches, the set comes back with an empty table rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataSet( _
                        ByVal scConnection As SqlConnection, _
                        ByVal lngStockTakeLevelID As Long _
                        ) As clsDsiStockTakeLevel

        Try
            ' Setup the SQL statement
            Dim strSQL As String = _
                "SELECT " & _
                "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                "FROM [iStockTakeLevel] " & _
                "WHERE [StockTakeLevelID] = @StockTakeLevelID"

            ' Get the data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                ' AddWithValue infers the SQL type from the .NET Long, so the value is sent as
                ' bigint.
                cmdSelect.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Dim dstData As New clsDsiStockTakeLevel
                    sdaAdapter.Fill(dstData, "iStockTakeLevel")
                    Return dstData
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' The key lookup of GetDataSet with an ORDER BY appended. Since the filter is on a single ID
    ''' value, the sort only matters if several rows share that ID.
    ''' </summary>
    Friend Shared Function GetDataSetSort( _
                        ByVal strOrderBy As String, _
                        ByVal scConnection As SqlConnection, _
                        ByVal lngStockTakeLevelID As Long _
                        ) As clsDsiStockTakeLevel

        Try
            ' Setup the SQL statement
            Dim strSQL As String = _
                "SELECT " & _
                "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                "FROM [iStockTakeLevel] " & _
                "WHERE [StockTakeLevelID] = @StockTakeLevelID ORDER BY " & strOrderBy

            ' Get the data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Dim dstData As New clsDsiStockTakeLevel
                    sdaAdapter.Fill(dstData, "iStockTakeLevel")
                    Return dstData
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataSet: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " Methods - GetRecord(s) "

    ''' <summary>
    ''' Runs the same key query as GetDataSet and returns a typed data set. Only the error message
    ''' differs.
    ''' </summary>
    Friend Shared Function GetRecord( _
                        ByVal scConnection As SqlConnection, _
                        ByVal lngStockTakeLevelID As Long _
                        ) As clsDsiStockTakeLevel

        Try
            ' Setup the SQL statement
            Dim strSQL As String = _
                "SELECT " & _
                "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                "FROM [iStockTakeLevel] " & _
                "WHERE [StockTakeLevelID] = @StockTakeLevelID"

            ' Get the data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Dim dstData As New clsDsiStockTakeLevel
                    sdaAdapter.Fill(dstData, "iStockTakeLevel")
                    Return dstData
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetRecord: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Equality-only filtered lookup, the same as the unsorted parameter form of GetDataSet. It
    ''' returns every matching row, not just one.
    ''' </summary>
    Friend Shared Function GetRecord( _
                        ByVal scConnection As SqlConnection, _
                        ByVal ParamArray aspParams As SqlParameter() _
                        ) As clsDsiStockTakeLevel

        Try
            ' Setup the WHERE filter
            Dim strFilter As New List(Of String)
            Dim strSQL As String

            ' Setup the basic SELECT statement
            strSQL = "SELECT " & _
                     "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                     "FROM [iStockTakeLevel]"

            ' Setup the where filter
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Add the WHERE filter to the SELECT if required
            If strFilter.Count > 0 Then strSQL &= " WHERE " & Join(strFilter.ToArray(), " AND ")

            ' Get the data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Dim dstData As New clsDsiStockTakeLevel
                    sdaAdapter.Fill(dstData, "iStockTakeLevel")
                    Return dstData
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetRecord: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Filtered lookup in which string values use LIKE and all other values use equality, as in
    ''' GetDataSetLike. The result holds every matching row, unordered.
    ''' </summary>
    Friend Shared Function GetRecordLike( _
                        ByVal scConnection As SqlConnection, _
                        ByVal ParamArray aspParams As SqlParameter() _
                        ) As clsDsiStockTakeLevel

        Try
            ' Setup the WHERE filter
            Dim strFilter As New List(Of String)
            Dim strSQL As String

            ' Setup the basic SELECT statement
            strSQL = "SELECT " & _
                     "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                     "FROM [iStockTakeLevel]"

            ' Setup the where filter
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Add the WHERE filter to the SELECT if required
            If strFilter.Count > 0 Then strSQL &= " WHERE " & Join(strFilter.ToArray(), " AND ")

            ' Get the data
            Using cmdSelect As New SqlCommand(strSQL, scConnection)
                cmdSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Dim dstData As New clsDsiStockTakeLevel
                    sdaAdapter.Fill(dstData, "iStockTakeLevel")
                    Return dstData
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetRecord: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

    End Function

#End Region

#Region " Methods - GetDataRow(s) "

    ''' <summary>
    ''' With no filter, this selects the whole table inside the caller's transaction and returns its
    ''' first row, or Nothing if the table is empty. The transaction must belong to scConnection,
    ''' and that connection must already be open.
    ''' </summary>
    Friend Shared Function GetDataRow( _
                        ByVal scConnection As SqlConnection, _
                        ByVal stTransaction As SqlTransaction _
                        ) As clsDriStockTakeLevel

        Dim drwStockTakeLevel As clsDriStockTakeLevel = Nothing

        Try
            ' Define the statement
            '    NOTE: Don't need to lock the table with (UPDLOCK, HOLDLOCK) since the calling procedure has already
            '           locked the Table/Row and stored it in the Transaction
            Dim strSQL As String = _
                "SELECT " & _
                "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                "FROM [iStockTakeLevel]"

            ' Retrieve the record
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The command was created with stTransaction, so the read shares the caller's
                ' transaction and sees its uncommitted changes, without adding locking hints of
                ' its own.
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtbStockTakeLevel As New clsDtiStockTakeLevel
                        sdaAdapter.Fill(dtbStockTakeLevel)
                        ' No ORDER BY is used, so "first" means the first row the server sent. The
                        ' row is kept in a variable declared outside the Using block so it can be
                        ' returned after the table is disposed.
                        If dtbStockTakeLevel.Rows.Count > 0 Then drwStockTakeLevel = dtbStockTakeLevel.Rows(0)
                    End Using
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

        ' Nothing means no row matched. Errors never reach this line, because every failure leaves
        ' the method by a throw.
        Return drwStockTakeLevel

    End Function
    ''' <summary>
    ''' Equality-filtered single-row read inside the caller's transaction. Conditions are built from
    ''' parameter names as in GetDataSetSort. If several rows match, only the first is returned.
    ''' </summary>
    Friend Shared Function GetDataRow( _
                        ByVal scConnection As SqlConnection, _
                        ByVal stTransaction As SqlTransaction, _
                        ByVal ParamArray aspParams As SqlParameter() _
                        ) As clsDriStockTakeLevel

        Dim drwStockTakeLevel As clsDriStockTakeLevel = Nothing

        Try
            ' Setup the WHERE filter
            Dim strFilter As New List(Of String)
            Dim strSQL As String

            ' Setup the basic SQL SELECT statement
            '    NOTE: Don't need to lock the table with (UPDLOCK, HOLDLOCK) since the calling procedure has already
            '           locked the Table/Row and stored it in the Transaction
            strSQL = "SELECT " & _
                     "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                     "FROM [iStockTakeLevel]"

            ' Setup the where filter
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Add the WHERE filter to the SELECT if required
            If strFilter.Count > 0 Then strSQL &= " WHERE " & Join(strFilter.ToArray(), " AND ")

            ' Get the data
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's parameters bind to the @names just written into the WHERE clause.
                ' Each name appears once in the SQL, so each parameter is used exactly once.
                cmdSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtbStockTakeLevel As New clsDtiStockTakeLevel
                        sdaAdapter.Fill(dtbStockTakeLevel)
                        If dtbStockTakeLevel.Rows.Count > 0 Then drwStockTakeLevel = dtbStockTakeLevel.Rows(0)
                    End Using
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

        Return drwStockTakeLevel

    End Function
    ''' <summary>
    ''' Single-row read inside the transaction that applies LIKE to string-valued parameters and
    ''' equality to the rest. It returns the first match or Nothing.
    ''' </summary>
    Friend Shared Function GetDataRowLike( _
                        ByVal scConnection As SqlConnection, _
                        ByVal stTransaction As SqlTransaction, _
                        ByVal ParamArray aspParams As SqlParameter() _
                        ) As clsDriStockTakeLevel

        Dim drwStockTakeLevel As clsDriStockTakeLevel = Nothing

        Try
            ' Setup the WHERE filter
            Dim strFilter As New List(Of String)
            Dim strSQL As String

            ' Setup the basic SQL SELECT statement
            '    NOTE: Don't need to lock the table with (UPDLOCK, HOLDLOCK) since the calling procedure has already
            '           locked the Table/Row and stored it in the Transaction
            strSQL = "SELECT " & _
                     "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                     "FROM [iStockTakeLevel]"

            ' Setup the where filter
            For Each spParam As SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A string pattern such as "1%" can match several rows, and only the first one
                ' returned is kept.
                If TypeOf spParam.Value Is String Then
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    strFilter.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' Add the WHERE filter to the SELECT if required
            If strFilter.Count > 0 Then strSQL &= " WHERE " & Join(strFilter.ToArray(), " AND ")

            ' Get the data
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtbStockTakeLevel As New clsDtiStockTakeLevel
                        sdaAdapter.Fill(dtbStockTakeLevel)
                        If dtbStockTakeLevel.Rows.Count > 0 Then drwStockTakeLevel = dtbStockTakeLevel.Rows(0)
                    End Using
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

        Return drwStockTakeLevel

    End Function

    ''' <summary>
    ''' Key lookup inside the caller's transaction. It returns the row whose StockTakeLevelID equals
    ''' the given value, or Nothing when there is none.
    ''' </summary>
    Friend Shared Function GetDataRow( _
                        ByVal scConnection As SqlConnection, _
                        ByVal stTransaction As SqlTransaction, _
                        ByVal lngStockTakeLevelID As Long _
                        ) As clsDriStockTakeLevel

        Dim drwStockTakeLevel As clsDriStockTakeLevel = Nothing

        Try
            ' Define the statement
            '    NOTE: Don't need to lock the table with (UPDLOCK, HOLDLOCK) since the calling procedure has already
            '           locked the Table/Row and stored it in the Transaction
            Dim strSQL As String = _
                "SELECT " & _
                "[StockTakeLevelID], [InventoryID], [StockTakeLevelPrevious], [StockTakeLevelCurrent], [StockTakeLevelDateStamp] " & _
                "FROM [iStockTakeLevel] " & _
                "WHERE [StockTakeLevelID] = @StockTakeLevelID"

            ' Retrieve the record
            Using cmdSelect As New SqlCommand(strSQL, scConnection, stTransaction)
                cmdSelect.Parameters.AddWithValue("@StockTakeLevelID", lngStockTakeLevelID)
                Using sdaAdapter As New SqlDataAdapter(cmdSelect)
                    Using dtbStockTakeLevel As New clsDtiStockTakeLevel
                        sdaAdapter.Fill(dtbStockTakeLevel)
                        ' If more than one row had this ID, only the first would be returned.
                        ' Otherwise the result is the single match.
                        If dtbStockTakeLevel.Rows.Count > 0 Then drwStockTakeLevel = dtbStockTakeLevel.Rows(0)
                    End Using
                End Using
            End Using
        Catch ex As ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiStockTakeLevel.GetDataRow: Error retrieving data from table ""iStockTakeLevel""" & ": " & ex.Message, ex)
        End Try

        Return drwStockTakeLevel

    End Function

#End Region


End Class
