' Runs SELECT queries against the iJobItem table and returns the results as a single typed row, a
' typed table or a typed dataset. Each method follows the same path. It builds the SQL text, opens
' a connection from ApplicationVariables.gConnectionString, attaches parameters, and lets a
' SqlDataAdapter fill a new typed container. It then disposes the adapter, command and connection
' in nested Finally blocks. The filter variants turn each caller SqlParameter into a condition on
' the column named after the parameter without its '@', joined with AND; the Like variants use
' LIKE instead of = for string values. Calls share no state, and every failure except a thread
' abort reaches the caller as an ApplicationException that wraps the original.
#Region " Imports "

Imports System.Data.SqlClient

#End Region

Partial Friend NotInheritable Class clsDbiJobItem

    '*** Retrieve single record from database, LIKE value ***
#Region " GetDataRowLike(aspParams) "
    ''' <summary>
    ''' Retrieves a single record from the database, using LIKE for string comparison.
    ''' </summary>
    ''' <param name="aspParams">SqlClient parameters array.</param>
    ''' <returns>DataRow Class object.</returns>
    ''' <remarks>
    ''' Multiple parameters are treated with AND'd conditions.
    ''' </remarks>
    Friend Shared Function GetDataRowLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDriJobItem

        ' Stays Nothing unless the query returns at least one row, so Nothing is how the caller
        ' learns that nothing matched.
        Dim drData As clsDbiJobItem.clsDriJobItem = Nothing
        ' Holds one condition per caller parameter; the conditions are joined with AND to form the
        ' WHERE clause.
        Dim lstFields As List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter
        Dim dtData As clsDbiJobItem.clsDtiJobItem

        Try
            lstFields = New List(Of String)
            ' Fill copies each result column into the typed table column of the same name, so this
            ' column list and the typed classes have to agree.
            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem]"
            For Each spParam In aspParams
                ' The name check runs before any connection is opened. The ApplicationException
                ' thrown here is caught by the general handler below and wrapped again, so the
                ' caller sees it as the InnerException.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
               spParam.ParameterName)
                End If
                ' Only a String value gets LIKE, so its % and _ wildcards take effect. For
                ' example, @JobItemSerial = "AB%" gives [JobItemSerial] LIKE @JobItemSerial and
                ' matches any serial starting with AB. Numbers, dates, Nothing and DBNull all take
                ' the equality branch.
                If TypeOf spParam.Value Is String Then
                    ' Trim strips every leading and trailing '@', so "@JobID" becomes the column
                    ' [JobID]; each parameter name must therefore be '@' plus a real column name
                    ' of iJobItem.
                    lstFields.Add( _
               "[" & _
               spParam.ParameterName.Trim(CType("@", Char)) & _
               "] LIKE " & _
               spParam.ParameterName)
                Else
                    ' A DBNull value here produces "= @Name", which matches no row under SQL null
                    ' comparison rules.
                    lstFields.Add( _
               "[" & _
               spParam.ParameterName.Trim(CType("@", Char)) & _
               "] = " & _
               spParam.ParameterName)
                End If
            Next
            ' For @JobID = 7 and @JobItemSerial = "X%" the text becomes "... FROM [iJobItem] WHERE
            ' [JobID] = @JobID AND [JobItemSerial] LIKE @JobItemSerial". With no parameters the
            ' WHERE is omitted, and the first row of the whole table is returned.
            If lstFields.Count > 0 Then
                strSql &= " WHERE " & _
            Join(lstFields.ToArray, " AND ")
            End If

            ' The connection is opened explicitly before Fill; the adapter leaves an already open
            ' connection open, which is why Close is called once the inner blocks finish.
            cnDb = New SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlCommand(strSql, cnDb)
                Try

                    ' The caller's SqlParameter objects are added directly rather than copied, and
                    ' SqlClient allows a parameter to belong to only one parameter collection at a
                    ' time.
                    cmDb.Parameters.AddRange(aspParams)
                    daDb = New SqlDataAdapter(cmDb)
                    Try

                        dtData = New clsDbiJobItem.clsDtiJobItem()
                        Try

                            ' Fill runs the query on the open connection and adds the result rows
                            ' to the empty typed table.
                            daDb.Fill(dtData)
                            If dtData.Rows.Count > 0 Then
                                ' Only the first row is taken and any further matches are ignored;
                                ' with no ORDER BY, which row comes first depends on the server.
                                drData = CType(dtData.Rows(0), clsDbiJobItem.clsDriJobItem)
                            End If

                        Finally
                            If Not dtData Is Nothing Then
                                CType(dtData, IDisposable).Dispose()
                            End If
                        End Try

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If
                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If
                End Try

                ' Close runs only on success; if an exception occurs, the Finally below still
                ' disposes the connection, which also closes it.
                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If
            End Try
        Catch exThread As Threading.ThreadAbortException
            ' A ThreadAbortException is rethrown unchanged so the general handler below does not
            ' wrap it.
            Throw
        Catch ex As Exception
            ' All other failures, such as the '@' check, a failed connection, or unknown column
            ' names produced from parameter names, are wrapped here with the original exception
            ' kept as InnerException.
            Throw New ApplicationException( _
         "clsDbiJobItem.GetDataRow: Error retrieving data from table ""iJobItem"": " & _
         ex.Message, ex)
        End Try

        ' Nothing when no row matched; otherwise the first row of the typed table filled above.
        Return drData

    End Function
#End Region


    '*** Retrieve single record from database ***
#Region " GetDataRow(...) "

#Region " GetDataRow(lngJobItemID) "
    ''' <summary>
    ''' Looks up iJobItem rows by JobItemID and returns the first one as a typed row, or Nothing
    ''' when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow(ByVal lngJobItemID As Int64) As clsDbiJobItem.clsDriJobItem

        Dim drData As clsDbiJobItem.clsDriJobItem = Nothing
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter
        Dim dtData As clsDbiJobItem.clsDtiJobItem

        Try

            ' The ID travels as the @JobItemID parameter and is never concatenated into the SQL
            ' text.
            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem] WHERE [JobItemID] = @JobItemID"
            cnDb = New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlClient.SqlCommand(strSql, cnDb)
                Try

                    ' AddWithValue infers the SQL type from the Int64 argument, so the parameter
                    ' is sent as bigint.
                    cmDb.Parameters.AddWithValue("@JobItemID", lngJobItemID)
                    daDb = New SqlClient.SqlDataAdapter(cmDb)
                    Try

                        dtData = New clsDbiJobItem.clsDtiJobItem()
                        Try

                            daDb.Fill(dtData)
                            ' Zero rows leaves drData as Nothing; if several rows match, only the
                            ' first is kept.
                            If dtData.Rows.Count > 0 Then
                                drData = CType(dtData.Rows(0), clsDbiJobItem.clsDriJobItem)
                            End If

                        Finally
                            If Not dtData Is Nothing Then
                                CType(dtData, IDisposable).Dispose()
                            End If
                        End Try

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If
                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If
                End Try

                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If
            End Try
        Catch exThread As Threading.ThreadAbortException
            ' Rethrown unwrapped, as in GetDataRowLike.
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
         "clsDbiJobItem.GetDataRow: Error retrieving data from table ""iJobItem"": " & _
         ex.Message, ex)
        End Try

        ' Reached only after a successful query; a failure leaves through the Catch above instead.
        Return drData

    End Function
#End Region

#End Region


    '*** Returns a Typed DataTable of all records in a Table ***
#Region " GetDataTable(...) "

#Region " GetDataTable() "
    ''' <summary>
    ''' Reads every row of iJobItem into a new typed table; if iJobItem is empty, an empty table is
    ''' returned rather than Nothing.
    ''' </summary>
    Friend Shared Function GetDataTable() As clsDbiJobItem.clsDtiJobItem

        Dim dtData As clsDbiJobItem.clsDtiJobItem
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter

        Try

            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem]"
            cnDb = New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlClient.SqlCommand(strSql, cnDb)
                Try

                    daDb = New SqlClient.SqlDataAdapter(cmDb)
                    Try

                        ' The table is created inside the adapter's Try and is not disposed here,
                        ' because it is the return value and the caller owns it from then on.
                        dtData = New clsDbiJobItem.clsDtiJobItem()
                        daDb.Fill(dtData)

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If
                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If
                End Try

                ' Closed explicitly on success; the outer Finally disposes the connection on every
                ' path.
                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If
            End Try
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
         "clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & _
         ex.Message, ex)
        End Try

        ' By this point dtData is always assigned, because any failure before Fill completes
        ' leaves through the Catch.
        Return dtData

    End Function
#End Region

#Region " GetDataTableSort(strOrderBy) "
    ''' <summary>
    ''' Returns a Typed DataTable of all records in a Table.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause.</param>
    ''' <returns>clsDtiJobItem Class object.</returns>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As clsDbiJobItem.clsDtiJobItem

        Dim dtData As clsDbiJobItem.clsDtiJobItem
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter

        Try

            ' strOrderBy is appended exactly as given after ORDER BY, so it must be just the sort
            ' list, such as "[JobID], [JobItemQty] DESC". An empty string leaves a bare ORDER BY,
            ' the server rejects the query, and the caller receives the wrapped
            ' ApplicationException.
            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem]" & _
         " ORDER BY " & strOrderBy
            cnDb = New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlClient.SqlCommand(strSql, cnDb)
                Try

                    daDb = New SqlClient.SqlDataAdapter(cmDb)
                    Try

                        dtData = New clsDbiJobItem.clsDtiJobItem()
                        ' Fill adds the rows in the order the server sends them, so the table
                        ' keeps the requested sort.
                        daDb.Fill(dtData)

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If
                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If
                End Try

                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If
            End Try
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Failures are wrapped with the original exception as InnerException, like the other
            ' retrieval methods.
            Throw New ApplicationException( _
         "clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & _
         ex.Message, ex)
        End Try

        Return dtData

    End Function
#End Region

#Region " GetDataTable(aspParams) "
    ''' <summary>
    ''' Returns every row whose columns equal all the given parameter values; unlike the Like
    ''' variants, string values are also compared with =.
    ''' </summary>
    Friend Shared Function GetDataTable( _
     ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDbiJobItem.clsDtiJobItem

        Dim dtData As clsDbiJobItem.clsDtiJobItem
        Dim lstFields As List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter

        Try

            lstFields = New List(Of String)
            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem]"
            ' For @JobID = 12 and @ItemID = 3 the text becomes "... FROM [iJobItem] WHERE [JobID]
            ' = @JobID AND [ItemID] = @ItemID".
            For Each spParam In aspParams
                ' A name without '@' stops the method before any connection opens, and the error
                ' arrives wrapped by the Catch below.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
               spParam.ParameterName)
                End If
                lstFields.Add( _
                  "[" & _
            spParam.ParameterName.Trim(CType("@", Char)) & _
            "] = " & _
            spParam.ParameterName)
            Next
            ' With no parameters there is no WHERE, so the result is the whole table, just as from
            ' GetDataTable().
            If lstFields.Count > 0 Then
                strSql &= " WHERE " & _
                   Join(lstFields.ToArray, " AND ")
            End If

            cnDb = New SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlCommand(strSql, cnDb)
                Try

                    ' The names written into the SQL text and the names in the collection both
                    ' come from the same ParameterName values, so each placeholder has exactly one
                    ' matching parameter.
                    cmDb.Parameters.AddRange(aspParams)
                    daDb = New SqlDataAdapter(cmDb)
                    Try

                        dtData = New clsDbiJobItem.clsDtiJobItem()
                        ' The filled table is returned undisposed to the caller.
                        daDb.Fill(dtData)

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If

                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If

                End Try

                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If

            End Try

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException( _
            "clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & _
            ex.Message, ex)

        End Try

        ' Holds all matching rows, or an empty typed table when none match.
        Return dtData

    End Function
#End Region

#Region " GetDataTableSort(strOrderBy, aspParams) "
    ''' <summary>
    ''' Returns a Typed DataTable of records in a Table meeting the conditions,
    ''' sorted as specified.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause.</param>
    ''' <param name="aspParams">Array of SQL parameters.</param>
    ''' <returns>clsDtiJobItem Class object.</returns>
    ''' <remarks>
    ''' The SQL ORDER BY clause is to be specified WITHOUT
    ''' the ORDER BY keywords. For example:
    ''' <c>"[field1], [field2] DESC"</c> is a valid string.
    ''' </remarks>
    Friend Shared Function GetDataTableSort( _
     ByVal strOrderBy As String, _
     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
     As clsDbiJobItem.clsDtiJobItem

        ' Combines the equality filter of GetDataTable(aspParams) with the verbatim ORDER BY of
        ' GetDataTableSort(strOrderBy).
        Dim dtData As clsDbiJobItem.clsDtiJobItem
        Dim lstFields As List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter

        Try

            lstFields = New List(Of String)
            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
               spParam.ParameterName)
                End If
                ' Each parameter adds a "[Column] = @Column" condition; string values are not
                ' switched to LIKE here.
                lstFields.Add( _
                  "[" & _
            spParam.ParameterName.Trim(CType("@", Char)) & _
            "] = " & _
            spParam.ParameterName)
            Next
            ' For example, @JobID = 4 with strOrderBy "[ItemID]" ends as "WHERE [JobID] = @JobID
            ' ORDER BY [ItemID]".
            If lstFields.Count > 0 Then
                strSql &= " WHERE " & _
                   Join(lstFields.ToArray, " AND ")
            End If
            ' ORDER BY is appended after any WHERE, as SQL requires; with no parameters it follows
            ' FROM directly.
            strSql &= " ORDER BY " & strOrderBy

            cnDb = New SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlCommand(strSql, cnDb)
                Try

                    cmDb.Parameters.AddRange(aspParams)
                    daDb = New SqlDataAdapter(cmDb)
                    Try

                        dtData = New clsDbiJobItem.clsDtiJobItem()
                        ' Rows arrive already sorted by the server and are kept in that order.
                        daDb.Fill(dtData)

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If

                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If

                End Try

                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If

            End Try

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException( _
            "clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & _
            ex.Message, ex)

        End Try

        Return dtData

    End Function
#End Region

#Region " GetDataTableLike(aspParams) "
    ''' <summary>
    ''' Returns a Typed DataTable of records in a Table meeting the conditions,
    ''' using LIKE for string comparison.
    ''' </summary>
    ''' <param name="aspParams">SqlClient parameters array.</param>
    ''' <returns>clsDtiJobItem Class object.</returns>
    Friend Shared Function GetDataTableLike( _
     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
     As clsDbiJobItem.clsDtiJobItem

        ' Builds its filter the same way as GetDataRowLike, but keeps every matching row instead
        ' of only the first.
        Dim dtData As clsDbiJobItem.clsDtiJobItem
        Dim lstFields As List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter

        Try

            lstFields = New List(Of String)
            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
               spParam.ParameterName)
                End If
                ' LIKE is used only for strings. A value such as @JobItemQty = 5 is not a String,
                ' so it gives [JobItemQty] = @JobItemQty.
                If TypeOf spParam.Value Is String Then
                    lstFields.Add( _
               "[" & _
               spParam.ParameterName.Trim(CType("@", Char)) & _
               "] LIKE " & _
               spParam.ParameterName)
                Else
                    lstFields.Add( _
               "[" & _
               spParam.ParameterName.Trim(CType("@", Char)) & _
               "] = " & _
               spParam.ParameterName)
                End If
            Next
            ' With no parameters the query returns the whole table unsorted.
            If lstFields.Count > 0 Then
                strSql &= " WHERE " & _
            Join(lstFields.ToArray, " AND ")
            End If

            cnDb = New SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlCommand(strSql, cnDb)
                Try

                    ' The caller's parameters supply the values for both the = and the LIKE
                    ' placeholders written above.
                    cmDb.Parameters.AddRange(aspParams)
                    daDb = New SqlDataAdapter(cmDb)
                    Try

                        dtData = New clsDbiJobItem.clsDtiJobItem()
                        ' Matching rows are added to a new typed table, which the caller then
                        ' owns.
                        daDb.Fill(dtData)

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If

                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If

                End Try

                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If

            End Try

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException( _
            "clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & _
            ex.Message, ex)

        End Try

        Return dtData

    End Function
#End Region

#Region " GetDataTableLikeSort(strOrderBy, aspParams) "
    ''' <summary>
    ''' Returns a Typed DataTable of records in a Table meeting the conditions,
    ''' sorted as specified, using LIKE for string comparison.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause.</param>
    ''' <param name="aspParams">SqlClient parameters array.</param>
    ''' <returns>clsDtiJobItem Class object.</returns>
    Friend Shared Function GetDataTableLikeSort( _
     ByVal strOrderBy As String, _
     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
     As clsDbiJobItem.clsDtiJobItem

        ' LIKE filtering as in GetDataTableLike, plus a caller-supplied sort list appended
        ' verbatim.
        Dim dtData As clsDbiJobItem.clsDtiJobItem
        Dim lstFields As List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter

        Try

            lstFields = New List(Of String)
            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
               spParam.ParameterName)
                End If
                ' For @JobItemSerial = "S1%" and strOrderBy "[JobItemSerial]" the text ends "WHERE
                ' [JobItemSerial] LIKE @JobItemSerial ORDER BY [JobItemSerial]".
                If TypeOf spParam.Value Is String Then
                    lstFields.Add( _
               "[" & _
               spParam.ParameterName.Trim(CType("@", Char)) & _
               "] LIKE " & _
               spParam.ParameterName)
                Else
                    lstFields.Add( _
               "[" & _
               spParam.ParameterName.Trim(CType("@", Char)) & _
               "] = " & _
               spParam.ParameterName)
                End If
            Next
            If lstFields.Count > 0 Then
                strSql &= " WHERE " & _
            Join(lstFields.ToArray, " AND ")
            End If
            ' Appended after the WHERE clause; strOrderBy must not include the ORDER BY keywords.
            strSql &= " ORDER BY " & strOrderBy

            cnDb = New SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlCommand(strSql, cnDb)
                Try

                    cmDb.Parameters.AddRange(aspParams)
                    daDb = New SqlDataAdapter(cmDb)
                    Try

                        dtData = New clsDbiJobItem.clsDtiJobItem()
                        ' The table keeps the server's sorted order.
                        daDb.Fill(dtData)

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If

                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If

                End Try

                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If

            End Try

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            Throw New System.ApplicationException( _
            "clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & _
            ex.Message, ex)

        End Try

        Return dtData

    End Function
#End Region

#End Region


    '*** Retrieve Typed DataTable from database record ***
#Region " GetDataTable(...) "

#Region " GetDataTable(lngJobItemID) "
    ''' <summary>
    ''' Retrieves a single record from the database and returns its contents
    ''' in a Typed DataTable.
    ''' </summary>
    ''' <param name="lngJobItemID">Primary Key field, "JobItemID".</param>
    ''' <returns>clsDtiJobItem Class object.</returns>
    Friend Shared Function GetDataTable(ByVal lngJobItemID As Int64) _
     As clsDbiJobItem.clsDtiJobItem

        ' Returns a typed table of the rows whose JobItemID equals the argument; when none match,
        ' the table is empty rather than Nothing.
        Dim dtData As clsDbiJobItem.clsDtiJobItem
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter

        Try

            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem] WHERE [JobItemID] = @JobItemID"
            cnDb = New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlClient.SqlCommand(strSql, cnDb)
                Try

                    ' Sent as a bigint parameter inferred from the Int64 value.
                    cmDb.Parameters.AddWithValue("@JobItemID", lngJobItemID)
                    daDb = New SqlClient.SqlDataAdapter(cmDb)
                    Try

                        dtData = New clsDbiJobItem.clsDtiJobItem()
                        ' The table is returned to the caller undisposed.
                        daDb.Fill(dtData)

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If
                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If
                End Try

                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If
            End Try
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
         "clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & _
         ex.Message, ex)
        End Try

        Return dtData

    End Function
#End Region

#Region " GetDataTableSort(strOrderBy, lngJobItemID) "
    ''' <summary>
    ''' Retrieves a single record from the database and returns its contents
    ''' in a Typed DataTable.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause.</param>
    ''' <param name="lngJobItemID">Primary Key field, "JobItemID".</param>
    ''' <returns>clsDtiJobItem Class object.</returns>
    Friend Shared Function GetDataTableSort( _
     ByVal strOrderBy As String, _
     ByVal lngJobItemID As Int64) _
     As clsDbiJobItem.clsDtiJobItem

        Dim dtData As clsDbiJobItem.clsDtiJobItem
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter

        Try

            ' The sort applies only among the rows with this JobItemID; strOrderBy is appended
            ' verbatim after the parameterized WHERE clause.
            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem] WHERE [JobItemID] = @JobItemID" & _
         " ORDER BY " & strOrderBy
            cnDb = New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlClient.SqlCommand(strSql, cnDb)
                Try

                    ' Only the ID is parameterized; the sort text is not.
                    cmDb.Parameters.AddWithValue("@JobItemID", lngJobItemID)
                    daDb = New SqlClient.SqlDataAdapter(cmDb)
                    Try

                        dtData = New clsDbiJobItem.clsDtiJobItem()
                        daDb.Fill(dtData)

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If
                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If
                End Try

                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If
            End Try
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
         "clsDbiJobItem.GetDataTable: Error retrieving data from table ""iJobItem"": " & _
         ex.Message, ex)
        End Try

        Return dtData

    End Function
#End Region

#End Region


    '*** Retrieve Typed DataSet from entire database Table ***
#Region " GetDataSet(...) "

#Region " GetDataSet() "
    ''' <summary>
    ''' Fills a new typed dataset with every iJobItem row.
    ''' </summary>
    Friend Shared Function GetDataSet() As clsDsiJobItem

        Dim dsData As clsDsiJobItem
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter

        Try

            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem]"
            cnDb = New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlClient.SqlCommand(strSql, cnDb)
                Try

                    daDb = New SqlClient.SqlDataAdapter(cmDb)
                    Try

                        dsData = New clsDsiJobItem()
                        ' Rows go into the dataset table named "iJobItem". If the dataset has no
                        ' table of that name, the adapter adds one, so this name must match the
                        ' typed dataset's table for its typed members to see the rows.
                        daDb.Fill(dsData, "iJobItem")

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If
                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If
                End Try

                ' Closed on success; disposal in the outer Finally covers the failure path.
                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If
            End Try
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
         "clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & _
         ex.Message, ex)
        End Try

        Return dsData

    End Function
#End Region

#Region " GetDataSetSort(strOrderBy) "
    ''' <summary>
    ''' Retrieves entire table records and returns dataset.
    ''' </summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause.</param>
    ''' <returns>clsDsiJobItem Class object.</returns>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) _
     As clsDsiJobItem

        Dim dsData As clsDsiJobItem
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter

        Try

            ' strOrderBy is appended verbatim after ORDER BY, as in GetDataTableSort.
            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem]" & _
         " ORDER BY " & strOrderBy
            cnDb = New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlClient.SqlCommand(strSql, cnDb)
                Try

                    daDb = New SqlClient.SqlDataAdapter(cmDb)
                    Try

                        dsData = New clsDsiJobItem()
                        ' Sorted rows fill the "iJobItem" table of the new dataset in server
                        ' order.
                        daDb.Fill(dsData, "iJobItem")

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If
                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If
                End Try

                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If
            End Try
        Catch exThread As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException( _
         "clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & _
         ex.Message, ex)
        End Try

        ' The dataset is returned undisposed, and the caller owns it.
        Return dsData

    End Function
#End Region

#Region " GetDataSet(aspParams) "
    ''' <summary>
    ''' Fills a typed dataset with only the rows whose columns equal every given parameter value,
    ''' using = for strings as well.
    ''' </summary>
    Friend Shared Function GetDataSet( _
     ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
     As clsDsiJobItem

        Dim dsData As clsDsiJobItem
        Dim lstFields As List(Of String)
        Dim spParam As SqlParameter
        Dim strSql As String
        Dim cnDb As SqlConnection
        Dim cmDb As SqlCommand
        Dim daDb As SqlDataAdapter

        Try

            lstFields = New List(Of String)
            strSql = "SELECT [JobItemID], [JobID], [ItemID], [JobItemQty], [JobItemSerial]" & _
         " FROM [iJobItem]"
            For Each spParam In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & _
               spParam.ParameterName)
                End If
                ' Each "@Name" parameter becomes "[Name] = @Name"; for @ItemID = 9 the WHERE is
                ' "[ItemID] = @ItemID".
                lstFields.Add( _
                  "[" & _
            spParam.ParameterName.Trim(CType("@", Char)) & _
            "] = " & _
            spParam.ParameterName)
            Next
            ' With no parameters the WHERE is omitted and the dataset receives the whole table.
            If lstFields.Count > 0 Then
                strSql &= " WHERE " & _
                   Join(lstFields.ToArray, " AND ")
            End If

            cnDb = New SqlConnection(ApplicationVariables.gConnectionString)
            Try

                cnDb.Open()
                cmDb = New SqlCommand(strSql, cnDb)
                Try

                    ' The caller's parameter objects are attached directly to this command.
                    cmDb.Parameters.AddRange(aspParams)
                    daDb = New SqlDataAdapter(cmDb)
                    Try

                        dsData = New clsDsiJobItem()
                        ' Matching rows land in the dataset table named "iJobItem", as in
                        ' GetDataSet().
                        daDb.Fill(dsData, "iJobItem")

                    Finally
                        If Not daDb Is Nothing Then
                            CType(daDb, IDisposable).Dispose()
                        End If

                    End Try

                Finally
                    If Not cmDb Is Nothing Then
                        CType(cmDb, IDisposable).Dispose()
                    End If

                End Try

                cnDb.Close()

            Finally
                If Not cnDb Is Nothing Then
                    CType(cnDb, IDisposable).Dispose()
                End If

            End Try

        Catch exThread As System.Threading.ThreadAbortException
            Throw

        Catch ex As Exception
            ' Failures, including a parameter name without '@', arrive wrapped with the original
            ' exception as InnerException.
            Throw New System.ApplicationException( _
            "clsDbiJobItem.GetDataSet: Error retrieving data from table ""iJobItem"": " & _
            ex.Message, ex)

        End Try

        ' Holds the matching rows, or an "iJobItem" table with no rows when nothing matched.
        Return dsData

    End Function
#End Region

#End Region


End Class
