' Reads rows of the iInventoryRemove table into either a typed clsDtiInventoryRemove table or a
' typed clsDsiInventoryRemove DataSet, with overloads that filter by equality, filter strings by
' LIKE, sort, or combine these. Every method builds its SELECT text first, then opens its own
' connection from ApplicationVariables.gConnectionString, runs the command through a
' SqlDataAdapter and returns the filled result, so no connection or data is kept between calls.
' Filtering overloads turn each SqlParameter's name, without its '@', into a column name in an
' ANDed WHERE clause and attach those same parameters to the command. Sorting overloads first pass
' the caller's ORDER BY text through GetOrderByClause, which rebuilds it from the read-only
' astrOrderByColumns list or throws. Any failure other than a thread abort reaches the caller as
' an ApplicationException that keeps the original error as InnerException.
Partial Friend NotInheritable Class clsDbiInventoryRemove

#Region "Select Methods"

    ''' <summary>Returns a typed DataTable of type clsDtiInventoryRemove</summary>
    ''' <param name="strOrderBy">An SQL ORDER BY clause not including the words "ORDER BY"</param>
    ''' <param name="aspParams">The <c>SqlParameter</c> array used to "filter" against the SQL SELECT statement. For example, clsDbiInventoryRemove.GetDataTableSort("[ColumnName1] ASC, [ColumnName2] DESC", New SqlParameter("@Param1", strParam1), New SqlParameter("@Param2", strParam2))</param>
    ''' <history>
    ''' Created by MyGeneration Version 1.2.0.0    (7/4/2007 11:11:14 PM)
    ''' </history>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
As clsDbiInventoryRemove.clsDtiInventoryRemove
        Try
            ' The sort text is rebuilt before any SQL is assembled, so a bad column or direction
            ' throws here and is wrapped by the Catch below; for example "inventoryremovedate
            ' desc" comes back as "[InventoryRemoveDate] DESC".
            strOrderBy = GetOrderByClause(strOrderBy)
            ' Holds one condition per parameter; they are joined with AND, so a row is returned
            ' only when it meets every filter.
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The name after the '@' becomes the column name, so "@InventoryRemoveJobNo"
                ' produces "[InventoryRemoveJobNo] = @InventoryRemoveJobNo"; Trim strips '@' from
                ' both ends of the name.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' With no parameters the WHERE clause is left off and every row of the table is read.
            If alParams.Count > 0 Then
                strSql += " WHERE " & Join(alParams.ToArray, " AND ")
            End If

            ' strOrderBy already holds the rebuilt clause, so it is appended as is after the WHERE
            ' clause.
            strSql += " ORDER BY " & strOrderBy
            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    ' These are the caller's own parameter objects, and their names match the
                    ' placeholders written into the WHERE text above, one for one.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        ' A new typed table is filled each call, so it holds only the rows from
                        ' this query.
                        Dim dt As New clsDbiInventoryRemove.clsDtiInventoryRemove
                        da.Fill(dt)
                        ' Returning from inside the Using blocks still disposes the adapter,
                        ' command and connection as control leaves, which closes the connection.
                        Return dt

                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' A thread abort is passed on unchanged instead of being wrapped like the errors
            ' caught below.
            Throw
        Catch ex As Exception
            ' Catches the '@' check's exception, GetOrderByClause's ArgumentException and database
            ' errors alike, prefixing the table name to the message and keeping the original as
            ' InnerException.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & ex.Message, ex)
        End Try
    End Function ' GetDataTableSort

    ''' <summary>Returns a typed DataTable of type clsDtiInventoryRemove</summary>
    ''' <param name="aspParams">The <c>SqlParameter</c> array used to "filter" against the SQL SELECT statement, using a LIKE clause for strings. For example, clsDbiInventoryRemove.GetDataTableLike(New SqlParameter("@Param1", "Value%"))</param>
    ''' <history>
    ''' Created by MyGeneration Version 1.2.0.0    (7/4/2007 11:11:14 PM)
    ''' </history>
    Friend Shared Function GetDataTableLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
  As clsDbiInventoryRemove.clsDtiInventoryRemove
        Try
            ' Same filter building as the sorted equality overload, except that string values are
            ' matched with LIKE.
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Only a Value of type String gets LIKE: "@InventoryRemoveSiteName" with "North%"
                ' matches every site name starting with "North", while a Long for
                ' "@InventoryItemTrackingID" still gets "=". A string without wildcards acts like
                ' equality, save for characters such as '_' or '[' that LIKE treats as patterns.
                If TypeOf spParam.Value Is String Then
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A Nothing or DBNull Value is not a String, so it lands here and is compared
                    ' with "=".
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            ' No parameters means no WHERE clause, so the whole table is returned.
            If alParams.Count > 0 Then
                strSql += " WHERE " & Join(alParams.ToArray, " AND ")
            End If

            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    ' The parameters supply the LIKE patterns and values for the placeholders
                    ' named in the WHERE text.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        Dim dt As New clsDbiInventoryRemove.clsDtiInventoryRemove
                        da.Fill(dt)
                        ' The typed table is returned once filled; the Using blocks then close the
                        ' connection.
                        Return dt

                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts escape without wrapping.
            Throw
        Catch ex As Exception
            ' All other errors are wrapped with the table name and the original kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & ex.Message, ex)
        End Try
    End Function ' GetDataTableLike

    ''' <summary>Returns a typed DataTable of type clsDtiInventoryRemove</summary>
    ''' <param name="strOrderBy">An SQL ORDER BY clause not including the words "ORDER BY"</param>
    ''' <param name="aspParams">The <c>SqlParameter</c> array used to "filter" against the SQL SELECT statement, using a LIKE clause for strings. For example, clsDbiInventoryRemove.GetDataTableLikeSort("[Field1] ASC", New SqlParameter("@Param1", "Value%"))</param>
    ''' <history>
    ''' Created by MyGeneration Version 1.2.0.0    (7/4/2007 11:11:14 PM)
    ''' </history>
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) _
  As clsDbiInventoryRemove.clsDtiInventoryRemove
        Try
            ' The sort clause is validated before the filters, so a bad ORDER BY fails even when
            ' the parameters are fine.
            strOrderBy = GetOrderByClause(strOrderBy)
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Strings get LIKE so callers can pass patterns such as "Smi%"; other values get
                ' "=".
                If TypeOf spParam.Value Is String Then
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alParams.Count > 0 Then
                ' Conditions are ANDed; for two parameters the text reads "WHERE [A] LIKE @A AND
                ' [B] = @B".
                strSql += " WHERE " & Join(alParams.ToArray, " AND ")
            End If
            ' ORDER BY must follow WHERE in the statement, so it is appended only after the filter
            ' text.
            strSql += " ORDER BY " & strOrderBy

            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    ' Binds the patterns and values to the placeholders built above.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        Dim dt As New clsDbiInventoryRemove.clsDtiInventoryRemove
                        da.Fill(dt)
                        ' Rows come back already in the requested order.
                        Return dt

                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown as is.
            Throw
        Catch ex As Exception
            ' Other failures are wrapped with the table name, keeping the cause.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & ex.Message, ex)
        End Try
    End Function ' GetDataTableLikeSort

    ''' <summary>Returns a typed DataTable of type clsDtiInventoryRemove</summary>
    ''' <param name="lngInventoryRemoveID">Query parameter</param>
    ''' <history>
    ''' Created by MyGeneration Version 1.2.0.0    (7/4/2007 11:11:14 PM)
    ''' </history>
    Friend Shared Function GetDataTable(ByVal lngInventoryRemoveID As Long) As clsDbiInventoryRemove.clsDtiInventoryRemove
        Try
            ' The only input is a typed Long bound to a fixed placeholder, so no caller text
            ' enters the SQL.
            Dim strSql As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID"

            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSql, cn)

                    ' AddWithValue takes its SQL type from the Long value, so the ID is sent as
                    ' bigint; no row with that ID gives an empty table rather than an error.
                    cmd.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)

                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        Dim dt As New clsDbiInventoryRemove.clsDtiInventoryRemove
                        da.Fill(dt)
                        ' The table may be empty; callers must check its row count.
                        Return dt

                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown unwrapped.
            Throw
        Catch ex As Exception
            ' Other errors are wrapped with the table name and original cause.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & ex.Message, ex)
        End Try
    End Function ' GetDataTable

    ''' <summary>Returns a typed DataTable of type clsDtiInventoryRemove</summary>
    ''' <param name="strOrderBy">An SQL ORDER BY clause not including the words "ORDER BY"</param>
    ''' <param name="lngInventoryRemoveID">Query parameter</param>
    ''' <history>
    ''' Created by MyGeneration Version 1.2.0.0    (7/4/2007 11:11:14 PM)
    ''' </history>
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, ByVal lngInventoryRemoveID As Long) _
  As clsDbiInventoryRemove.clsDtiInventoryRemove
        Try
            ' Validated first, so an unknown column throws before the connection is opened.
            strOrderBy = GetOrderByClause(strOrderBy)
            ' A Long second argument selects this overload rather than the ParamArray one, since a
            ' Long is not a SqlParameter.
            Dim strSql As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] WHERE [InventoryRemoveID] = @InventoryRemoveID ORDER BY " & strOrderBy

            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSql, cn)

                    ' The ID is bound as a parameter; only the validated sort text is
                    ' concatenated.
                    cmd.Parameters.AddWithValue("@InventoryRemoveID", lngInventoryRemoveID)

                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        Dim dt As New clsDbiInventoryRemove.clsDtiInventoryRemove
                        da.Fill(dt)
                        ' Returns the filtered rows in the requested order.
                        Return dt

                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through.
            Throw
        Catch ex As Exception
            ' Other errors are wrapped with the cause kept.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataTable: Error retrieving data from table ""iInventoryRemove"": " & ex.Message, ex)
        End Try
    End Function ' GetDataTableSort

    ''' <summary>Returns a typed DataSet of type clsDsiInventoryRemove</summary>
    Friend Shared Function GetDataSet() As clsDsiInventoryRemove
        Try
            ' No WHERE and no ORDER BY: every row is read, in whatever order the server returns
            ' them.
            Dim strSql As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"

            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSql, cn)

                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        Dim ds As New clsDsiInventoryRemove
                        ' Rows are loaded into the DataSet table named "iInventoryRemove", so
                        ' callers must read them back through that table name.
                        da.Fill(ds, "iInventoryRemove")
                        ' The filled DataSet is returned; leaving the Using blocks closes the
                        ' connection.
                        Return ds

                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts are not wrapped.
            Throw
        Catch ex As Exception
            ' Wraps other errors with the table name, keeping the original as InnerException.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & ex.Message, ex)
        End Try
    End Function ' GetDataSet

    ''' <summary>Returns a typed DataSet of type clsDsiInventoryRemove</summary>
    ''' <param name="strOrderBy">An SQL ORDER BY clause not including the words "ORDER BY"</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String) As clsDsiInventoryRemove
        Try
            ' Rebuilt against the column list; an empty string yields no terms and throws.
            strOrderBy = GetOrderByClause(strOrderBy)
            ' No filter, so the whole table is returned in the validated order.
            Dim strSql As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove] ORDER BY " & strOrderBy

            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSql, cn)

                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        Dim ds As New clsDsiInventoryRemove
                        ' Rows land in the DataSet table named "iInventoryRemove".
                        da.Fill(ds, "iInventoryRemove")
                        Return ds

                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through.
            Throw
        Catch ex As Exception
            ' Other errors are wrapped with their cause.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & ex.Message, ex)
        End Try
    End Function ' GetDataSetSort

    ''' <summary>Returns a typed DataSet of type clsDsiInventoryRemove</summary>
    ''' <param name="aspParams">The <c>SqlParameter</c> array used to "filter" against the SQL SELECT statement.</param>
    Friend Shared Function GetDataSet(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryRemove
        Try
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The '@' check runs for each parameter before any connection is opened, and its
                ' exception is wrapped by the Catch below.
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            ' Called with no arguments, the ParamArray is empty and this overload reads the whole
            ' table, the same rows as the parameterless GetDataSet.
            If alParams.Count > 0 Then
                strSql += " WHERE " & Join(alParams.ToArray, " AND ")
            End If

            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    ' Attaches the caller's parameters, whose names match the placeholders built
                    ' above.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        Dim ds As New clsDsiInventoryRemove
                        ' The filtered rows go into the table named "iInventoryRemove".
                        da.Fill(ds, "iInventoryRemove")
                        Return ds

                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged.
            Throw
        Catch ex As Exception
            ' Other errors are wrapped with the cause kept.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & ex.Message, ex)
        End Try
    End Function ' GetDataSet

    ''' <summary>Returns a typed DataSet of type clsDsiInventoryRemove</summary>
    ''' <param name="strOrderBy">An SQL ORDER BY clause not including the words "ORDER BY"</param>
    ''' <param name="aspParams">The <c>SqlParameter</c> array used to "filter" against the SQL SELECT statement.</param>
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryRemove
        Try
            ' Sort text is checked first, so an invalid ORDER BY fails before the filters are
            ' examined.
            strOrderBy = GetOrderByClause(strOrderBy)
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' Each filter uses "=" whatever its type; strings are matched exactly, not by
                ' pattern.
                alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next
            If alParams.Count > 0 Then
                strSql += " WHERE " & Join(alParams.ToArray, " AND ")
            End If
            ' Appended last, since ORDER BY must come after the WHERE clause.
            strSql += " ORDER BY " & strOrderBy

            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        Dim ds As New clsDsiInventoryRemove
                        da.Fill(ds, "iInventoryRemove")
                        ' Returns the DataSet with its rows filtered and sorted.
                        Return ds

                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through.
            Throw
        Catch ex As Exception
            ' Other errors are wrapped with the table name and the original error.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & ex.Message, ex)
        End Try
    End Function ' GetDataSetSort

    ''' <summary>Returns a typed DataSet of type clsDsiInventoryRemove</summary>
    ''' <param name="aspParams">The <c>SqlParameter</c> array used to "filter" against the SQL SELECT statement, using a LIKE clause for strings.</param>
    Friend Shared Function GetDataSetLike(ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryRemove
        Try
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' String values get LIKE so wildcards such as '%' apply; other values fall back to
                ' "=".
                If TypeOf spParam.Value Is String Then
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alParams.Count > 0 Then
                ' An empty ParamArray leaves the WHERE clause off and returns all rows.
                strSql += " WHERE " & Join(alParams.ToArray, " AND ")
            End If

            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    ' Binds the patterns and values to their placeholders.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        Dim ds As New clsDsiInventoryRemove
                        ' Rows go into the table named "iInventoryRemove".
                        da.Fill(ds, "iInventoryRemove")
                        Return ds

                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown.
            Throw
        Catch ex As Exception
            ' Other errors are wrapped with their cause.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & ex.Message, ex)
        End Try
    End Function ' GetDataSetLike

    ''' <summary>Returns a typed DataSet of type clsDsiInventoryRemove</summary>
    ''' <param name="strOrderBy">An SQL ORDER BY clause not including the words "ORDER BY"</param>
    ''' <param name="aspParams">The <c>SqlParameter</c> array used to "filter" against the SQL SELECT statement, using a LIKE clause for strings.</param>
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, ByVal ParamArray aspParams() As SqlClient.SqlParameter) As clsDsiInventoryRemove
        Try
            ' Validated before the WHERE clause is built, so both fail inside the same Try and
            ' come out wrapped.
            strOrderBy = GetOrderByClause(strOrderBy)
            Dim alParams As New List(Of String)
            Dim strSql As String = "SELECT [InventoryRemoveID], [InventoryRemoveDate], [InventoryRemoveUserName], [InventoryItemTrackingID], [InventoryRemoveQuantity], [InventoryRemoveFirstName], [InventoryRemoveLastName], [InventoryRemoveSiteName], [InventoryRemoveLocationName], [InventoryRemoveJobNo], [InventoryRemoveNote] FROM [iInventoryRemove]"
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                ' For example "@InventoryRemoveLastName" with "Ow%" becomes
                ' "[InventoryRemoveLastName] LIKE @InventoryRemoveLastName".
                If TypeOf spParam.Value Is String Then
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    alParams.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next
            If alParams.Count > 0 Then
                strSql += " WHERE " & Join(alParams.ToArray, " AND ")
            End If
            ' The rebuilt sort clause goes after the WHERE clause.
            strSql += " ORDER BY " & strOrderBy

            Using cn As New SqlClient.SqlConnection(ApplicationVariables.gConnectionString)
                cn.Open()

                Using cmd As New SqlClient.SqlCommand(strSql, cn)
                    ' Attaches the caller's parameters to match the placeholders.
                    cmd.Parameters.AddRange(aspParams)

                    Using da As New SqlClient.SqlDataAdapter(cmd)

                        Dim ds As New clsDsiInventoryRemove
                        ' The rows, already sorted, go into the table named "iInventoryRemove".
                        da.Fill(ds, "iInventoryRemove")
                        Return ds

                    End Using
                End Using
                cn.Close()
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts pass through.
            Throw
        Catch ex As Exception
            ' Other errors are wrapped with the table name, cause kept.
            Throw New ApplicationException("clsDbiInventoryRemove.GetDataSet: Error retrieving data from table ""iInventoryRemove"": " & ex.Message, ex)
        End Try
    End Function ' GetDataSetLikeSort

    ''' <summary>
    ''' The sortable columns, which match the SELECT list here; GetOrderByClause accepts only these
    ''' names and writes this spelling into the SQL, so a column added to the queries must be added
    ''' here to be sortable.
    ''' </summary>
    Private Shared ReadOnly astrOrderByColumns() As String = {"InventoryRemoveID", "InventoryRemoveDate", "InventoryRemoveUserName", "InventoryItemTrackingID", "InventoryRemoveQuantity", "InventoryRemoveFirstName", "InventoryRemoveLastName", "InventoryRemoveSiteName", "InventoryRemoveLocationName", "InventoryRemoveJobNo", "InventoryRemoveNote"}

    ''' <summary>Rebuilds an ORDER BY clause from column names of the table, each optionally followed by ASC or DESC</summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        ' Collects each validated term in the order given, so the caller's priority of sort keys
        ' is kept.
        Dim alTerms As New List(Of String)
        ' Splits on commas; a trailing comma leaves an empty term that throws below, and Nothing
        ' fails on Split and ends up wrapped by the caller's Catch.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Whitespace of any kind separates words, so "[InventoryRemoveDate]   desc" gives two
            ' parts; an empty term gives zero and a third word gives three, and both throw.
            Dim astrParts() As String = strTerm.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then Throw New ArgumentException("Invalid ORDER BY term: " & strTerm)
            Dim strColumn As String = astrParts(0)
            ' Removes one pair of brackets, so "[InventoryRemoveJobNo]" becomes
            ' "InventoryRemoveJobNo"; a lone "[" is too short, is left as is and then fails the
            ' lookup.
            If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso strColumn.EndsWith("]") Then strColumn = strColumn.Substring(1, strColumn.Length - 2)
            ' The match ignores case and yields the list's own spelling, so "inventoryremovejobno"
            ' gives "InventoryRemoveJobNo".
            Dim strMatch As String = Array.Find(astrOrderByColumns, Function(s) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            ' Any name not in astrOrderByColumns is rejected, so only listed column names reach
            ' the SQL.
            If strMatch Is Nothing Then Throw New ArgumentException("Invalid ORDER BY column: " & strTerm)
            ' Brackets are added around the list's spelling, never around the caller's text.
            Dim strTermSql As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' Direction is upper-cased, so "desc" is accepted as "DESC"; a term with no
                ' direction is left without one and sorts ascending.
                Dim strDirection As String = astrParts(1).ToUpperInvariant()
                If strDirection <> "ASC" AndAlso strDirection <> "DESC" Then Throw New ArgumentException("Invalid ORDER BY direction: " & strTerm)
                ' Only the exact words ASC or DESC get here, so the term is either "[Column]" or
                ' "[Column] ASC" or "[Column] DESC".
                strTermSql &= " " & strDirection
            End If
            alTerms.Add(strTermSql)
        Next
        ' Terms are joined with ", "; " inventoryremovedate desc ,[InventoryRemoveID]" becomes
        ' "[InventoryRemoveDate] DESC, [InventoryRemoveID]", and a repeated column is not removed.
        Return Join(alTerms.ToArray, ", ")
    End Function ' GetOrderByClause

#End Region

End Class
