Partial Friend NotInheritable Class clsDbxErrorLogging

#Region " Table Select Methods "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return the full recordset from the xErrorLogging table as a single record.
    ''' </summary>
    '''
    ''' <param name="lngLogId">[Long] The primary key of the record to return.
    ''' Primary key [xErrorLogging.LogId].</param>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDrxErrorLogging] The single data row of the record.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This method is generated from the table indexes defined in the database, thus
    ''' there will only be methods generated for those indexes that were defined.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataRow(ByVal lngLogId As Long) As clsDrxErrorLogging
        ' LogId is bound as a parameter, not concatenated. Returning a single row relies on LogId
        ' being the table's primary key.
        Const strSql As String = _
                      "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                " FROM [xErrorLogging]" & _
                " WHERE [LogId] = @LogId"
        ' This stays Nothing when no row matches, so an unknown id gives the caller Nothing rather
        ' than an exception.
        Dim drxReturn As clsDrxErrorLogging = Nothing

        Try
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    ' AddWithValue infers the SQL type from the Long, so @LogId is sent as bigint.
                    scmSql.Parameters.AddWithValue("@LogId", lngLogId)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        ' Fill matches the four selected columns to the typed table's columns by
                        ' name. Renaming a column in the SELECT breaks that mapping.
                        Using dtxData As New clsDbxErrorLogging.clsDtxErrorLogging
                            sdaAdapter.Fill(dtxData)
                            If dtxData.Rows.Count > 0 Then
                                ' Only the first row is taken, and with LogId as the key at most
                                ' one can exist. The cast relies on the typed table producing rows
                                ' of type clsDrxErrorLogging.
                                drxReturn = CType(dtxData.Rows(0), clsDrxErrorLogging)
                            End If
                        End Using ' dtxData
                    End Using ' sdaAdapter
                End Using ' scmSql
                ' Close is explicit on the success path. If Fill throws, End Using still closes
                ' the connection before the Catch body runs.
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            ' ThreadAbortException is rethrown as it is, so it is not wrapped in an
            ' ApplicationException. The runtime would raise it again at the end of the Catch
            ' anyway.
            Throw
        Catch ex As System.Exception
            ' The original exception is kept as the InnerException. The message prefix only names
            ' the class and method, so the inner exception carries the SQL detail.
            Throw New ApplicationException("clsDbxErrorLogging.GetDataRow: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        ' Reached only when the Try finished without throwing.
        Return drxReturn

    End Function ' GetDataRow(1)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return every recordset from the xErrorLogging table.
    ''' </summary>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDtxErrorLogging] A strongly types data
    ''' table holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This method is generated from the table indexes defined in the database, thus
    ''' there will only be methods generated for those indexes that were defined.  This
    ''' function returns every row in the requested table.  This table can grow to be
    ''' very large if there are many records in it.  Please ensure that you wish to
    ''' retrieve all data rows before calling this function.  There are corresponding
    ''' function signatures that take a WHERE clause and an ORDER BY clause to filter
    ''' and sort the returned recordset.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTable() As clsDtxErrorLogging
        ' There is no WHERE and no row limit, so the whole table is read into memory in a single
        ' Fill.
        Const strSql As String = _
                "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                " FROM [xErrorLogging]"
        ' This is assigned only inside the Try. Every failure before the assignment leaves by a
        ' Throw, so the Return never hands back an unset variable.
        Dim dtxData As clsDtxErrorLogging

        Try
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        ' A new table is made on each call, so results from separate calls never
                        ' share rows.
                        dtxData = New clsDtxErrorLogging
                        sdaAdapter.Fill(dtxData)
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dtxData

    End Function ' GetDataTable(0)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return every recordset from the xErrorLogging table, sorted in the specified
    ''' order.  The ORDER BY clause may only hold column names, each with an optional
    ''' ASC or DESC.
    ''' </summary>
    '''
    ''' <param name="strOrderBy">[String] The ORDER BY clause that will be inserted
    ''' into the SQL statement as is (i.e.; "FieldName1 ASC, FieldName2 DESC").</param>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDtxErrorLogging] A strongly types data
    ''' table holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This method is generated from the table indexes defined in the database, thus
    ''' there will only be methods generated for those indexes that were defined.  This
    ''' function returns every row in the requested table.  This table can grow to be
    ''' very large if there are many records in it.  Please ensure that you wish to
    ''' retrieve all data rows before calling this function.  There are corresponding
    ''' function signatures that take a WHERE clause and an ORDER BY clause to filter
    ''' and sort the returned recordset.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String) As _
                clsDtxErrorLogging
        ' CheckOrderBy runs while this string is built, before the Try. A rejected clause
        ' therefore reaches the caller as its own ApplicationException, not wrapped with the table
        ' message. There is no WHERE, so every row is read and sorted.
        Dim strSql As String = _
                "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                " FROM [xErrorLogging]" & _
                " ORDER BY " & CheckOrderBy(strOrderBy)
        Dim dtxData As clsDtxErrorLogging

        Try
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        dtxData = New clsDtxErrorLogging
                        sdaAdapter.Fill(dtxData)
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dtxData

    End Function ' GetDataTableSort(1)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return specific records from the xErrorLogging table that match the input
    ''' field criteria.
    ''' </summary>
    '''
    ''' <param name="aspParams">[ParamArray SqlClient.SqlParameter] An array of SQL
    ''' parameters that will be used to filter the returned data set.  Only the records
    ''' that exactly match all fields in the parameters array will be returned.</param>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDtxErrorLogging] A strongly types data
    ''' table holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This function returns every row in the requested table that has every one of
    ''' the passed in fields equal to each corresponding passed in value.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal ParamArray aspParams() _
                As SqlClient.SqlParameter) As clsDtxErrorLogging
        ' Builds an AND of equality tests, one per parameter. With no parameters there is no
        ' WHERE, and every row is returned.
        Dim lstWhere As New System.Collections.Generic.List(Of String)
        Dim strSql As String = _
                      "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                      " FROM [xErrorLogging]"
        Dim dtxData As clsDtxErrorLogging

        Try
            ' ******************************************************************
            ' Build the parameterized WHERE clause based on the passed in fields
            ' ******************************************************************
            For Each sprThis As SqlClient.SqlParameter In aspParams
                ' The name is written into the SQL text as the placeholder, so it must start with
                ' '@'. This exception is raised inside the Try, so the caller gets it wrapped by
                ' the general Catch as the InnerException.
                If (Not sprThis.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing " & _
                                                   "leading '@'. Parameter: " & _
                                                   sprThis.ParameterName)
                ' The column name comes from the parameter name. Trim removes every leading and
                ' trailing '@', so "@UserID" gives "[UserID] = @UserID". Two parameters give
                ' "[LogDescription] = @LogDescription AND [UserID] = @UserID". Each parameter name
                ' must therefore equal a column of xErrorLogging, or the query fails when it runs
                ' and the failure is reported through the Catch below.
                lstWhere.Add("[" & sprThis.ParameterName.Trim("@"c) & "]" & _
                             " = " & sprThis.ParameterName)
            Next
            ' ******************************************************************
            ' Add the WHERE clause to the SQL statement
            ' ******************************************************************
            If (lstWhere.Count > 0) Then strSql &= _
                        " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' ******************************************************************
            ' Create the objects and retrieve the data
            ' ******************************************************************
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    ' The caller's own parameter objects are attached here, so the names checked
                    ' above are the ones sent with their values. A SqlParameter that is already
                    ' held by another command's collection cannot be added.
                    scmSql.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        dtxData = New clsDtxErrorLogging
                        sdaAdapter.Fill(dtxData)
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dtxData

    End Function ' GetDataTable(1)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return specific records from the xErrorLogging table that match the input
    ''' field criteria, sorted in the specified order.  The ORDER BY clause may only
    ''' hold column names, each with an optional ASC or DESC.
    ''' </summary>
    '''
    ''' <param name="strOrderBy">[String] The ORDER BY clause that will be inserted
    ''' into the SQL statement as is (i.e.; "FieldName1 ASC, FieldName2 DESC").</param>
    ''' <param name="aspParams">[ParamArray SqlClient.SqlParameter] An array of SQL
    ''' parameters that will be used to filter the returned data set.  Only the records
    ''' that exactly match all fields in the parameters array will be returned.</param>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDtxErrorLogging] A strongly types data
    ''' table holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This function returns every row in the requested table.  This table can grow to
    ''' be very large if there are many records in it.  Please ensure that you wish to
    ''' retrieve all data rows before calling this function.  There are corresponding
    ''' function signatures that take a WHERE clause and an ORDER BY clause to filter
    ''' and sort the returned recordset.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal _
                ParamArray aspParams() As SqlClient.SqlParameter) As _
                clsDtxErrorLogging
        ' Exact-match filter plus sort. With no parameters, the whole table is returned in the
        ' checked order.
        Dim lstWhere As New System.Collections.Generic.List(Of String)
        Dim strSql As String = _
                      "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                      " FROM [xErrorLogging]"
        Dim dtxData As clsDtxErrorLogging

        Try
            ' ******************************************************************
            ' Build the parameterized WHERE clause based on the passed in fields
            ' ******************************************************************
            For Each sprThis As SqlClient.SqlParameter In aspParams
                ' The same '@' rule as GetDataTable; the exception is wrapped by the Catch below.
                If (Not sprThis.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing " & _
                                                   "leading '@'. Parameter: " & _
                                                   sprThis.ParameterName)
                lstWhere.Add("[" & sprThis.ParameterName.Trim("@"c) & "]" & _
                             " = " & sprThis.ParameterName)
            Next
            ' ******************************************************************
            ' Add the WHERE clause to the SQL statement
            ' ******************************************************************
            If (lstWhere.Count > 0) Then strSql &= _
                        " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' ORDER BY is appended after the WHERE because SQL requires that order. CheckOrderBy
            ' runs inside the Try here, so a rejected clause reaches the caller wrapped in the
            ' general ApplicationException.
            strSql &= _
                    " ORDER BY " & CheckOrderBy(strOrderBy)
            ' ******************************************************************
            ' Create the objects and retrieve the data
            ' ******************************************************************
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    scmSql.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        dtxData = New clsDtxErrorLogging
                        sdaAdapter.Fill(dtxData)
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dtxData

    End Function ' GetDataTableSort(2)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return specific records from the xErrorLogging table that match the input
    ''' field criteria.  This function differs from the exact match GetDataTable() in
    ''' that this function will perform a LIKE match on the input parameters.  The
    ''' input parameters that are not string data types will be processed as an equal
    ''' match.
    ''' </summary>
    '''
    ''' <param name="aspParams">[ParamArray SqlClient.SqlParameter] An array of SQL
    ''' parameters that will be used to filter the returned data set.  Only the records
    ''' that exactly match all fields in the parameters array will be returned.</param>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDtxErrorLogging] A strongly types data
    ''' table holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This function returns every row in the requested table that has every one of
    ''' the passed in fields equal to each corresponding passed in value.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() _
                As SqlClient.SqlParameter) As clsDtxErrorLogging
        ' String parameters match by LIKE and all others by equality, joined with AND. With no
        ' parameters, every row is returned.
        Dim lstWhere As New System.Collections.Generic.List(Of String)
        Dim strSql As String = _
                      "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                      " FROM [xErrorLogging]"
        Dim dtxData As clsDtxErrorLogging

        Try
            ' ******************************************************************
            ' Build the parameterized WHERE clause based on the passed in fields
            ' ******************************************************************
            For Each sprThis As SqlClient.SqlParameter In aspParams
                ' The same '@' rule; the name doubles as the placeholder and, once trimmed, as the
                ' column name.
                If (Not sprThis.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing " & _
                                                   "leading '@'. Parameter: " & _
                                                   sprThis.ParameterName)
                ' Only values that are String objects get LIKE. Numbers, dates, Nothing and DBNull
                ' all fall through to "=". The caller supplies any % or _ inside the string; a
                ' string without them behaves much like an equality test. For example, a value of
                ' "%timeout%" on @LogDescription gives "[LogDescription] LIKE @LogDescription".
                If (TypeOf (sprThis.Value) Is String) Then
                    lstWhere.Add("[" & sprThis.ParameterName.Trim("@"c) & "]" & _
                                 " LIKE " & sprThis.ParameterName)
                Else ' not a string
                    lstWhere.Add("[" & sprThis.ParameterName.Trim("@"c) & "]" & _
                                 " = " & sprThis.ParameterName)
                End If ' (TypeOf (sprThis.Value) Is String)
            Next ' sprThis
            ' ******************************************************************
            ' Add the WHERE clause to the SQL statement
            ' ******************************************************************
            If (lstWhere.Count > 0) Then strSql &= _
                        " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' ******************************************************************
            ' Create the objects and retrieve the data
            ' ******************************************************************
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    scmSql.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        dtxData = New clsDtxErrorLogging
                        sdaAdapter.Fill(dtxData)
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dtxData

    End Function ' GetDataTableLike(1)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return specific records from the xErrorLogging table that match the input
    ''' field criteria, sorted in the specified order.  The ORDER BY clause may only
    ''' hold column names, each with an optional ASC or DESC.  This function differs
    ''' from the exact match GetDataTableSort() in that this function will perform a
    ''' LIKE match on the input parameters.  The input parameters that are not string
    ''' data types will be processed as an equal match.
    ''' </summary>
    '''
    ''' <param name="strOrderBy">[String] The ORDER BY clause that will be inserted
    ''' into the SQL statement as is (i.e.; "FieldName1 ASC, FieldName2 DESC").</param>
    ''' <param name="aspParams">[ParamArray SqlClient.SqlParameter] An array of SQL
    ''' parameters that will be used to filter the returned data set.  Only the records
    ''' that exactly match all fields in the parameters array will be returned.</param>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDtxErrorLogging] A strongly types data
    ''' table holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This function returns every row in the requested table.  This table can grow to
    ''' be very large if there are many records in it.  Please ensure that you wish to
    ''' retrieve all data rows before calling this function.  There are corresponding
    ''' function signatures that take a WHERE clause and an ORDER BY clause to filter
    ''' and sort the returned recordset.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal _
                ParamArray aspParams() As SqlClient.SqlParameter) As _
                clsDtxErrorLogging
        ' Pattern filter plus checked sort. The WHERE is built first and the ORDER BY is appended
        ' last.
        Dim lstWhere As New System.Collections.Generic.List(Of String)
        Dim strSql As String = _
                      "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                      " FROM [xErrorLogging]"
        Dim dtxData As clsDtxErrorLogging

        Try
            ' ******************************************************************
            ' Build the parameterized WHERE clause based on the passed in fields
            ' ******************************************************************
            For Each sprThis As SqlClient.SqlParameter In aspParams
                If (Not sprThis.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing " & _
                                                   "leading '@'. Parameter: " & _
                                                   sprThis.ParameterName)
                ' Same rule as GetDataTableLike: String values use LIKE with the caller's own
                ' wildcards, and everything else, including Nothing, uses "=".
                If (TypeOf (sprThis.Value) Is String) Then
                    lstWhere.Add("[" & sprThis.ParameterName.Trim("@"c) & "]" & _
                                 " LIKE " & sprThis.ParameterName)
                Else ' not a string
                    lstWhere.Add("[" & sprThis.ParameterName.Trim("@"c) & "]" & _
                                 " = " & sprThis.ParameterName)
                End If ' (TypeOf (sprThis.Value) Is String)
            Next ' sprThis
            ' ******************************************************************
            ' Add the WHERE clause to the SQL statement
            ' ******************************************************************
            If (lstWhere.Count > 0) Then strSql &= _
                        " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' ORDER BY must follow the WHERE. Because this runs inside the Try, a rejected clause
            ' comes back wrapped by the Catch below.
            strSql &= _
                    " ORDER BY " & CheckOrderBy(strOrderBy)
            ' ******************************************************************
            ' Create the objects and retrieve the data
            ' ******************************************************************
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    scmSql.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        dtxData = New clsDtxErrorLogging
                        sdaAdapter.Fill(dtxData)
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dtxData

    End Function ' GetDataTableLikeSort(2)

#Region " Secondary Indexes "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return the full recordset from the xErrorLogging table that matches the
    ''' primary key field provided as a single record.
    ''' </summary>
    '''
    ''' <param name="lngLogId">[Long] The primary key of the record to return.
    ''' Primary key [xErrorLogging.LogId].</param>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDtxErrorLogging] A strongly types data
    ''' table holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This method is generated from the table indexes defined in the database, thus
    ''' there will only be methods generated for those indexes that were defined.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal lngLogId As Long) As clsDtxErrorLogging
        ' Same query as GetDataRow, but the result stays a table, so an unknown id yields an empty
        ' table rather than Nothing.
        Const strSql As String = _
                      "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                " FROM [xErrorLogging]" & _
                " WHERE [LogId] = @LogId"
        Dim dtxData As clsDtxErrorLogging

        Try
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    ' Sent as bigint, the same as in GetDataRow.
                    scmSql.Parameters.AddWithValue("@LogId", lngLogId)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        dtxData = New clsDtxErrorLogging
                        sdaAdapter.Fill(dtxData)
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dtxData

    End Function ' GetDataTable(Long)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return the full recordset from the xErrorLogging table that matches the
    ''' primary key field provided as a sorted, single record.
    ''' </summary>
    '''
    ''' <param name="strOrderBy">[String] The ORDER BY clause that will be inserted
    ''' into the SQL statement as is (i.e.; "FieldName1 ASC, FieldName2 DESC").</param>
    ''' <param name="lngLogId">[Long] The primary key of the record to return.
    ''' Primary key [xErrorLogging.LogId].</param>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDtxErrorLogging] A strongly types data
    ''' table holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This method is generated from the table indexes defined in the database, thus
    ''' there will only be methods generated for those indexes that were defined.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngLogId _
                As Long) As clsDtxErrorLogging
        ' The WHERE comes before the ORDER BY as SQL requires. CheckOrderBy runs in this
        ' declaration, outside the Try, so a rejected clause is not wrapped. With LogId as the
        ' key, the sort applies to at most one row.
        Dim strSql As String = _
                      "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                " FROM [xErrorLogging]" & _
                " WHERE [LogId] = @LogId" & _
                " ORDER BY " & CheckOrderBy(strOrderBy)
        Dim dtxData As clsDtxErrorLogging

        Try
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    scmSql.Parameters.AddWithValue("@LogId", lngLogId)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        dtxData = New clsDtxErrorLogging
                        sdaAdapter.Fill(dtxData)
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataTable: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dtxData

    End Function ' GetDataTableSort(Long)

#End Region ' Secondary Indexes

#End Region ' ' Table Select Methods

#Region " DataSet Methods "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return every recordset from the xErrorLogging table.
    ''' </summary>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDsxErrorLogging] A strongly types data
    ''' set holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This method is generated from the table indexes defined in the database, thus
    ''' there will only be methods generated for those indexes that were defined.  This
    ''' function returns every row in the requested table.  This table can grow to be
    ''' very large if there are many records in it.  Please ensure that you wish to
    ''' retrieve all data rows before calling this function.  There are corresponding
    ''' function signatures that take a WHERE clause and an ORDER BY clause to filter
    ''' and sort the returned recordset.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet() As clsDsxErrorLogging
        ' Reads every row into a typed data set instead of a bare table. There is no filter or
        ' limit.
        Const strSql As String = _
                "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                " FROM [xErrorLogging]"
        Dim dsxData As clsDsxErrorLogging

        Try
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        dsxData = New clsDsxErrorLogging
                        ' Rows go into the set's table named "xErrorLogging". If the set has no
                        ' table of that name, Fill adds one, so this name must match the typed
                        ' set's table for the typed columns to be used.
                        sdaAdapter.Fill(dsxData, "xErrorLogging")
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dsxData

    End Function ' GetDataSet(0)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return every recordset from the xErrorLogging table, sorted in the specified
    ''' order.  The ORDER BY clause may only hold column names, each with an optional
    ''' ASC or DESC.
    ''' </summary>
    '''
    ''' <param name="strOrderBy">[String] The ORDER BY clause that will be inserted
    ''' into the SQL statement as is (i.e.; "FieldName1 ASC, FieldName2 DESC").</param>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDsxErrorLogging] A strongly types data
    ''' set holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This method is generated from the table indexes defined in the database, thus
    ''' there will only be methods generated for those indexes that were defined.  This
    ''' function returns every row in the requested table.  This table can grow to be
    ''' very large if there are many records in it.  Please ensure that you wish to
    ''' retrieve all data rows before calling this function.  There are corresponding
    ''' function signatures that take a WHERE clause and an ORDER BY clause to filter
    ''' and sort the returned recordset.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As _
                clsDsxErrorLogging
        ' CheckOrderBy runs before the Try, so a rejected clause reaches the caller unwrapped.
        ' Every row of the table is read and sorted.
        Dim strSql As String = _
                "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                " FROM [xErrorLogging]" & _
                " ORDER BY " & CheckOrderBy(strOrderBy)
        Dim dsxData As clsDsxErrorLogging

        Try
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        dsxData = New clsDsxErrorLogging
                        sdaAdapter.Fill(dsxData, "xErrorLogging")
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dsxData

    End Function ' GetDataSetSort(1)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return specific records from the xErrorLogging table that match the input
    ''' field criteria.
    ''' </summary>
    '''
    ''' <param name="aspParams">[ParamArray SqlClient.SqlParameter] An array of SQL
    ''' parameters that will be used to filter the returned data set.  Only the records
    ''' that exactly match all fields in the parameters array will be returned.</param>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDsxErrorLogging] A strongly types data
    ''' set holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This function returns every row in the requested table that has every one of
    ''' the passed in fields equal to each corresponding passed in value.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() _
                As SqlClient.SqlParameter) As clsDsxErrorLogging
        ' Exact-match filter into a data set. The rules for parameter names and for the empty
        ' array are the same as in GetDataTable.
        Dim lstWhere As New System.Collections.Generic.List(Of String)
        Dim strSql As String = _
                      "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                      " FROM [xErrorLogging]"
        Dim dsxData As clsDsxErrorLogging

        Try
            ' ******************************************************************
            ' Build the parameterized WHERE clause based on the passed in fields
            ' ******************************************************************
            For Each sprThis As SqlClient.SqlParameter In aspParams
                ' The '@' check runs inside the Try, so the caller sees this message only as the
                ' InnerException.
                If (Not sprThis.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing " & _
                                                   "leading '@'. Parameter: " & _
                                                   sprThis.ParameterName)
                lstWhere.Add("[" & sprThis.ParameterName.Trim("@"c) & "]" & _
                             " = " & sprThis.ParameterName)
            Next
            ' ******************************************************************
            ' Add the WHERE clause to the SQL statement
            ' ******************************************************************
            If (lstWhere.Count > 0) Then strSql &= _
                        " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' ******************************************************************
            ' Create the objects and retrieve the data
            ' ******************************************************************
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    scmSql.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        dsxData = New clsDsxErrorLogging
                        ' The table name must match the typed set's table, or Fill adds a separate
                        ' untyped table of that name.
                        sdaAdapter.Fill(dsxData, "xErrorLogging")
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dsxData

    End Function ' GetDataSet(1)

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Return specific records from the xErrorLogging table that match the input
    ''' field criteria, sorted in the specified order.  The ORDER BY clause may only
    ''' hold column names, each with an optional ASC or DESC.
    ''' </summary>
    '''
    ''' <param name="strOrderBy">[String] The ORDER BY clause that will be inserted
    ''' into the SQL statement as is (i.e.; "FieldName1 ASC, FieldName2 DESC").</param>
    ''' <param name="aspParams">[ParamArray SqlClient.SqlParameter] An array of SQL
    ''' parameters that will be used to filter the returned data set.  Only the records
    ''' that exactly match all fields in the parameters array will be returned.</param>
    '''
    ''' <returns>[clsDbxErrorLogging.clsDsxErrorLogging] A strongly types data
    ''' set holding the returned data.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when an SQL or other error has
    ''' occurred while processing.</exception>
    '''
    ''' <remarks>
    ''' This function returns every row in the requested table.  This table can grow to
    ''' be very large if there are many records in it.  Please ensure that you wish to
    ''' retrieve all data rows before calling this function.  There are corresponding
    ''' function signatures that take a WHERE clause and an ORDER BY clause to filter
    ''' and sort the returned recordset.
    ''' </remarks>
    '''
    ''' <history>
    ''' 10-15-2006 - Original code.
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray _
                aspParams() As SqlClient.SqlParameter) As clsDsxErrorLogging
        ' Exact-match filter plus checked sort, returned as a data set. With no parameters, the
        ' whole table comes back.
        Dim lstWhere As New System.Collections.Generic.List(Of String)
        Dim strSql As String = _
                      "SELECT [LogId], [LogDescription], [LogDate], [UserID]" & _
                      " FROM [xErrorLogging]"
        Dim dsxData As clsDsxErrorLogging

        Try
            ' ******************************************************************
            ' Build the parameterized WHERE clause based on the passed in fields
            ' ******************************************************************
            For Each sprThis As SqlClient.SqlParameter In aspParams
                If (Not sprThis.ParameterName.StartsWith("@")) Then _
                    Throw New ApplicationException("Parameter name missing " & _
                                                   "leading '@'. Parameter: " & _
                                                   sprThis.ParameterName)
                lstWhere.Add("[" & sprThis.ParameterName.Trim("@"c) & "]" & _
                             " = " & sprThis.ParameterName)
            Next
            ' ******************************************************************
            ' Add the WHERE clause to the SQL statement
            ' ******************************************************************
            If (lstWhere.Count > 0) Then strSql &= _
                        " WHERE " & Join(lstWhere.ToArray(), " AND ")
            ' ORDER BY follows the WHERE. A rejected clause is raised inside the Try and comes
            ' back wrapped.
            strSql &= _
                    " ORDER BY " & CheckOrderBy(strOrderBy)
            ' ******************************************************************
            ' Create the objects and retrieve the data
            ' ******************************************************************
            Using scnConn As New SqlClient.SqlConnection(gConnectionString)
                scnConn.Open()
                Using scmSql As New SqlClient.SqlCommand(strSql, scnConn)
                    scmSql.Parameters.AddRange(aspParams)
                    Using sdaAdapter As New SqlClient.SqlDataAdapter(scmSql)
                        dsxData = New clsDsxErrorLogging
                        ' Same table-name rule as GetDataSet: rows land in the set's
                        ' "xErrorLogging" table.
                        sdaAdapter.Fill(dsxData, "xErrorLogging")
                    End Using ' sdaAdapter
                End Using ' scmSql
                scnConn.Close()
            End Using ' scnConn
        Catch ex As System.Threading.ThreadAbortException    ' Do nothing with this error type
            Throw
        Catch ex As System.Exception
            Throw New ApplicationException("clsDbxErrorLogging.GetDataSet: Error " & _
                "retrieving data from " & "table ""xErrorLogging"": " & ex.Message, ex)
        End Try

        Return dsxData

    End Function ' GetDataSetSort(2)

#End Region ' ' DataSet Methods

#Region " Helper Methods "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Check that an ORDER BY clause holds only column names, each with an optional
    ''' ASC or DESC, and return it unchanged.
    ''' </summary>
    '''
    ''' <param name="strOrderBy">[String] The ORDER BY clause to check.</param>
    '''
    ''' <returns>[String] The checked ORDER BY clause.</returns>
    '''
    ''' <exception cref="ApplicationException">Thrown when the clause holds anything
    ''' other than column names and sort directions.</exception>
    ''' -----------------------------------------------------------------------------
    Private Shared Function CheckOrderBy(ByVal strOrderBy As String) As String
        ' Null or empty input is returned as given, without any pattern check.
        If String.IsNullOrEmpty(strOrderBy) Then Return strOrderBy

        ' Each comma-separated part is checked on its own, and one failing part rejects the whole
        ' clause. A bracketed name that itself contains a comma is split into two parts that both
        ' fail, so such a name cannot be used for sorting.
        For Each strPart As String In strOrderBy.Split(","c)
            ' Each part must be a name, or names joined by dots, where each name is bare word
            ' characters or is wrapped in square brackets. An optional ASC or DESC may follow, in
            ' any letter case. "LogDate DESC, [UserID]" and "[Log Date] asc" pass. "LogDate DESC;"
            ' and "LEN(LogDescription)" fail, because semicolons and parentheses fit neither name
            ' form.
            If (Not System.Text.RegularExpressions.Regex.IsMatch(strPart, _
                    "^\s*(\[[^\]]+\]|\w+)(\.(\[[^\]]+\]|\w+))*(\s+(ASC|DESC))?\s*$", _
                    System.Text.RegularExpressions.RegexOptions.IgnoreCase)) Then _
                Throw New ApplicationException("Invalid ORDER BY clause: " & strOrderBy)
        Next ' strPart

        ' The clause is returned unchanged rather than rebuilt. Spacing, brackets and letter case
        ' reach the SQL text exactly as the caller wrote them.
        Return strOrderBy

    End Function ' CheckOrderBy(1)

#End Region ' Helper Methods

End Class
