' Reads the ID and description columns of the xAttachmentType table into new typed DataTable or
' DataSet objects, using a SqlConnection the caller supplies. Every function follows one path. It
' builds a SELECT text, optionally adds a WHERE clause built from parameter names or from a single
' Long ID, and optionally appends the caller's ORDER BY text. It then binds the values and lets a
' SqlDataAdapter fill a freshly created result. The functions share no state, so they can be
' called in any order, and failures other than thread aborts reach the caller as an
' ApplicationException that wraps the original error.
Imports System.Data.SqlClient

''' -----------------------------------------------------------------------------
''' <summary>
''' Class to retrieve data from table "xAttachmentType".
''' Created 13/06/2022 10:33:21 AM.
''' </summary>
''' -----------------------------------------------------------------------------
Friend NotInheritable Partial Class clsDbxAttachmentType

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataTable for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="strOrderBy">SQL "Order By" clause.</param>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="aspParams">SQL Command parameters.</param>
    ''' <returns>Typed DataTable.</returns>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                         ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
                         As clsDtxAttachmentType
        ' The '@' name check below sits inside this Try. A bad parameter name therefore reaches
        ' the caller as an ApplicationException nested inside the one thrown by the general Catch
        ' at the end.
        Try
            ' Holds one condition per parameter. The conditions are joined with AND later, so a
            ' row is returned only when it matches every supplied parameter.
            Dim alstKeys As New Generic.List(Of String)
            ' The column list is fixed, so the filled table only ever receives these two columns
            ' whatever filter or sort is used.
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"
            Dim spPara As SqlParameter

            ' Calling with no extra arguments gives an empty array, so the loop does nothing and
            ' the query returns every row. Passing Nothing explicitly fails here instead, and the
            ' Catch wraps that failure.
            For Each spPara In aspParams
                ' The column name is derived from the parameter name. The name must use the
                ' "@name" form so that the condition text and the bound parameter refer to the
                ' same placeholder.
                If Not spPara.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPara.ParameterName)
                End If
                ' Trim strips '@' from both ends of the name. For example
                ' "@AttachmentTypeDescription" yields "[AttachmentTypeDescription] =
                ' @AttachmentTypeDescription". The stripped name must therefore equal a column of
                ' the table, otherwise the server rejects the statement.
                alstKeys.Add("[" & spPara.ParameterName.Trim("@"c) & "] = " & spPara.ParameterName)
            Next

            ' Without this check an empty list would leave a dangling " WHERE " and the statement
            ' would not parse.
            If alstKeys.Count > 0 Then
                ' With the two parameters @AttachmentTypeID and @AttachmentTypeDescription, the
                ' text becomes "... WHERE [AttachmentTypeID] = @AttachmentTypeID AND
                ' [AttachmentTypeDescription] = @AttachmentTypeDescription".
                strSql &= " WHERE " & Join(alstKeys.ToArray, " AND ")
            End If

            ' strOrderBy is inserted exactly as given after the WHERE clause, so it must already
            ' be valid SQL, such as "[AttachmentTypeDescription] DESC". An empty or Nothing value
            ' leaves a bare ORDER BY, which the server refuses, and that error comes back wrapped.
            strSql &= " ORDER BY " & strOrderBy

            ' The command and the adapter are disposed when these blocks end. The connection
            ' passed in is not disposed, so its lifetime stays with the caller.
            Using scmdTemp As New SqlCommand(strSql, scConnection)
                ' The caller's own SqlParameter objects are attached to this command and supply
                ' the values for the placeholders written into the WHERE text above.
                scmdTemp.Parameters.AddRange(aspParams)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    ' Assigning to the function name sets the return value. If Fill throws,
                    ' control jumps to the Catch, so a partly filled table is never returned.
                    GetDataTableSort = New clsDtxAttachmentType
                    ' SqlDataAdapter.Fill opens the connection itself when it is closed and closes
                    ' it again afterwards. An already open connection is left open, so callers may
                    ' pass either.
                    sdaTemp.Fill(GetDataTableSort)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged so that the general handler below does not turn
            ' them into an ApplicationException.
            Throw
        Catch ex As Exception
            ' The original exception is kept as InnerException, and its message is appended to the
            ' prefix so the cause shows without unwrapping.
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataTable for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="aspParams">SQL Command parameters.</param>
    ''' <returns>Typed DataTable.</returns>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataTableLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
                         As clsDtxAttachmentType
        ' The flow matches GetDataTableSort above but has no ORDER BY, so row order is whatever
        ' the server returns.
        Try
            Dim alstKeys As New Generic.List(Of String)
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"
            Dim spPara As SqlParameter

            For Each spPara In aspParams
                If Not spPara.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPara.ParameterName)
                End If
                ' The operator depends on the runtime type of each value: a String gets LIKE and
                ' anything else gets =. A value of "%invoice%" on @AttachmentTypeDescription gives
                ' "[AttachmentTypeDescription] LIKE @AttachmentTypeDescription". Wildcards must be
                ' in the value itself, since none are added here, and a string without wildcards
                ' acts as an exact match.
                If TypeOf spPara.Value Is String Then
                    alstKeys.Add("[" & spPara.ParameterName.Trim("@"c) & "] LIKE " & spPara.ParameterName)
                Else
                    ' Numbers, dates and DBNull.Value are not String, so they fall through to
                    ' equality. A parameter whose Value is Nothing lands here as well.
                    alstKeys.Add("[" & spPara.ParameterName.Trim("@"c) & "] = " & spPara.ParameterName)
                End If
            Next

            If alstKeys.Count > 0 Then
                strSql &= " WHERE " & Join(alstKeys.ToArray, " AND ")
            End If

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                ' The parameters must be bound here because the WHERE text above only names the
                ' placeholders and holds no values.
                scmdTemp.Parameters.AddRange(aspParams)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataTableLike = New clsDtxAttachmentType
                    ' Rows go into a freshly created typed table, so repeated calls never pile up
                    ' rows from earlier calls.
                    sdaTemp.Fill(GetDataTableLike)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataTable for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="strOrderBy">SQL "Order By" clause.</param>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="aspParams">SQL Command parameters.</param>
    ''' <returns>Typed DataTable.</returns>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataTableLikeSort(ByVal strOrderBy As String, _
                         ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
                         As clsDtxAttachmentType
        ' Combines the LIKE/equality filter of GetDataTableLike with the trailing sort of
        ' GetDataTableSort. SQL requires ORDER BY after WHERE, which is why the sort is appended
        ' only after the conditions are joined.
        Try
            Dim alstKeys As New Generic.List(Of String)
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"
            Dim spPara As SqlParameter

            For Each spPara In aspParams
                If Not spPara.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPara.ParameterName)
                End If
                ' An Integer value of 5 on @AttachmentTypeID is not a String, so it gives
                ' "[AttachmentTypeID] = @AttachmentTypeID". The same call with a text value on a
                ' text column gives a LIKE test.
                If TypeOf spPara.Value Is String Then
                    alstKeys.Add("[" & spPara.ParameterName.Trim("@"c) & "] LIKE " & spPara.ParameterName)
                Else
                    alstKeys.Add("[" & spPara.ParameterName.Trim("@"c) & "] = " & spPara.ParameterName)
                End If
            Next

            If alstKeys.Count > 0 Then
                strSql &= " WHERE " & Join(alstKeys.ToArray, " AND ")
            End If

            ' As in the other Sort functions, the text is used exactly as given, and an empty
            ' value leaves an ORDER BY that the server rejects.
            strSql &= " ORDER BY " & strOrderBy

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                scmdTemp.Parameters.AddRange(aspParams)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataTableLikeSort = New clsDtxAttachmentType
                    ' The result is a typed DataTable, whereas the GetDataSet functions fill a
                    ' typed DataSet with the same columns.
                    sdaTemp.Fill(GetDataTableLikeSort)
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataTable for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="lngAttachmentTypeID">AttachmentTypeID.</param>
    ''' <returns>Typed DataTable.</returns>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataTable(ByVal scConnection As SqlConnection, _
                         ByVal lngAttachmentTypeID As Long) As clsDtxAttachmentType
        ' Lookup by key: the filter is hard-coded on AttachmentTypeID, so no name check or clause
        ' building is needed.
        Try
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID"

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                ' AddWithValue infers the SQL type from the Long argument, which maps to bigint.
                ' If no row has this ID, the table comes back empty rather than as Nothing.
                scmdTemp.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataTable = New clsDtxAttachmentType()
                    ' The fill opens and closes the connection in the same way as in the
                    ' parameter-array functions above.
                    sdaTemp.Fill(GetDataTable)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataTable for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="strOrderBy">SQL "Order By" clause.</param>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="lngAttachmentTypeID">AttachmentTypeID.</param>
    ''' <returns>Typed DataTable.</returns>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataTableSort(ByVal strOrderBy As String, _
                         ByVal scConnection As SqlConnection, _
                         ByVal lngAttachmentTypeID As Long) As clsDtxAttachmentType
        ' This overload of GetDataTableSort is chosen when the third argument is a single Long
        ' rather than SqlParameter values.
        Try
            ' The fixed WHERE on the key comes first and strOrderBy is appended after it, so the
            ' sort text must be valid SQL just as in the parameter-array overload.
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID ORDER BY " & strOrderBy

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                ' The ID is bound as a parameter instead of being written into the SQL text, so
                ' its value never changes the statement.
                scmdTemp.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataTableSort = New clsDtxAttachmentType()
                    sdaTemp.Fill(GetDataTableSort)
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataTable: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataSet for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <returns>Typed Dataset.</returns>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection) _
                         As clsDsxAttachmentType
        ' Unfiltered read of the whole table into a typed DataSet. Unlike the parameter-array
        ' overload, it takes no filter at all.
        Try
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataSet = New clsDsxAttachmentType
                    ' "xAttachmentType" names the DataSet table that receives the rows. If the
                    ' typed DataSet already defines a table with that name, the rows go there;
                    ' otherwise the adapter adds a table.
                    sdaTemp.Fill(GetDataSet, "xAttachmentType")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message prefix names GetDataSet, so errors from the DataSet functions can be
            ' told apart from those of the DataTable functions by their text.
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataSet for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="strOrderBy">SQL "Order By" clause.</param>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <returns>Typed Dataset.</returns>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                         ByVal scConnection As SqlConnection) _
                         As clsDsxAttachmentType
        Try
            ' Whole table, sorted only by the caller's text. An empty strOrderBy leaves a bare
            ' ORDER BY, which the server rejects.
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType] ORDER BY " & strOrderBy

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataSetSort = New clsDsxAttachmentType
                    ' The same table name is used here as in every other DataSet function, so
                    ' callers can read the result in one way whichever overload filled it.
                    sdaTemp.Fill(GetDataSetSort, "xAttachmentType")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataSet for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="aspParams">SQL Command parameters.</param>
    ''' <returns>Typed Dataset.</returns>
    ''' <remarks>
    ''' Gets records depending on parameters passed. Warning: Using an empty 
    ''' list of parameters will get all records.
    ''' </remarks>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
                         As clsDsxAttachmentType
        ' Equality-only filter: every parameter becomes "[column] = @column", even when its value
        ' is a String. The Like variants are needed for pattern matching.
        Try
            Dim alstKeys As New Generic.List(Of String)
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"
            Dim spPara As SqlParameter

            For Each spPara In aspParams
                If Not spPara.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPara.ParameterName)
                End If
                ' For example, a single parameter "@AttachmentTypeID" with value 3 makes the query
                ' "... FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID".
                alstKeys.Add("[" & spPara.ParameterName.Trim("@"c) & "] = " & spPara.ParameterName)
            Next

            If alstKeys.Count > 0 Then
                ' With no parameters this step is skipped, which is how the empty list returns all
                ' rows.
                strSql &= " WHERE " & Join(alstKeys.ToArray, " AND ")
            End If

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                scmdTemp.Parameters.AddRange(aspParams)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataSet = New clsDsxAttachmentType
                    ' Fill stores the rows under "xAttachmentType" inside the new typed DataSet,
                    ' and the DataSet is returned only if the fill completes.
                    sdaTemp.Fill(GetDataSet, "xAttachmentType")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataSet for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="strOrderBy">SQL "Order By" clause.</param>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="aspParams">SQL Command parameters.</param>
    ''' <returns>Typed Dataset.</returns>
    ''' <remarks>
    ''' Gets records depending on parameters passed. Warning: Using an empty 
    ''' list of parameters will get all records.
    ''' </remarks>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                         ByVal scConnection As SqlConnection, _
                         ByVal ParamArray aspParams() As SqlParameter) _
                         As clsDsxAttachmentType
        ' Adds the caller's sort to the equality filter of the GetDataSet overload above.
        Try
            Dim alstKeys As New Generic.List(Of String)
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"
            Dim spPara As SqlParameter

            For Each spPara In aspParams
                If Not spPara.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPara.ParameterName)
                End If
                alstKeys.Add("[" & spPara.ParameterName.Trim("@"c) & "] = " & spPara.ParameterName)
            Next

            If alstKeys.Count > 0 Then
                strSql &= " WHERE " & Join(alstKeys.ToArray, " AND ")
            End If

            ' The sort is appended after the optional WHERE. With no parameters the text becomes
            ' "SELECT ... FROM [xAttachmentType] ORDER BY " followed by strOrderBy.
            strSql &= " ORDER BY " & strOrderBy

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                scmdTemp.Parameters.AddRange(aspParams)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataSetSort = New clsDsxAttachmentType
                    ' Each call fills a new DataSet, so no rows carry over from earlier calls.
                    sdaTemp.Fill(GetDataSetSort, "xAttachmentType")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataSet for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="aspParams">SQL Command parameters.</param>
    ''' <returns>Typed Dataset.</returns>
    ''' <remarks>
    ''' Gets records depending on parameters passed. Warning: Using an empty 
    ''' list of parameters will get all records.
    ''' </remarks>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataSetLike(ByVal scConnection As SqlConnection, ByVal ParamArray aspParams() As SqlParameter) _
                         As clsDsxAttachmentType
        ' Pattern-matching DataSet variant: String values compare with LIKE and other values with
        ' =, as in GetDataTableLike.
        Try
            Dim alstKeys As New Generic.List(Of String)
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"
            Dim spPara As SqlParameter

            For Each spPara In aspParams
                If Not spPara.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPara.ParameterName)
                End If
                ' With "A%" on @AttachmentTypeDescription and 2 on @AttachmentTypeID, the WHERE
                ' reads "[AttachmentTypeDescription] LIKE @AttachmentTypeDescription AND
                ' [AttachmentTypeID] = @AttachmentTypeID".
                If TypeOf spPara.Value Is String Then
                    alstKeys.Add("[" & spPara.ParameterName.Trim("@"c) & "] LIKE " & spPara.ParameterName)
                Else
                    alstKeys.Add("[" & spPara.ParameterName.Trim("@"c) & "] = " & spPara.ParameterName)
                End If
            Next

            If alstKeys.Count > 0 Then
                strSql &= " WHERE " & Join(alstKeys.ToArray, " AND ")
            End If

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                scmdTemp.Parameters.AddRange(aspParams)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataSetLike = New clsDsxAttachmentType
                    ' Without an ORDER BY, the order of the filled rows is left to the server.
                    sdaTemp.Fill(GetDataSetLike, "xAttachmentType")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataSet for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="strOrderBy">SQL "Order By" clause.</param>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="aspParams">SQL Command parameters.</param>
    ''' <returns>Typed Dataset.</returns>
    ''' <remarks>
    ''' Gets records depending on parameters passed. Warning: Using an empty 
    ''' list of parameters will get all records.
    ''' </remarks>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataSetLikeSort(ByVal strOrderBy As String, _
                         ByVal scConnection As SqlConnection, _
                         ByVal ParamArray aspParams() As SqlParameter) _
                         As clsDsxAttachmentType
        ' Combines the LIKE/equality filter of GetDataSetLike with the caller's sort text.
        Try
            Dim alstKeys As New Generic.List(Of String)
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType]"
            Dim spPara As SqlParameter

            For Each spPara In aspParams
                If Not spPara.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spPara.ParameterName)
                End If
                ' The operator is decided per parameter, so one call can mix LIKE and equality
                ' conditions joined by AND.
                If TypeOf spPara.Value Is String Then
                    alstKeys.Add("[" & spPara.ParameterName.Trim("@"c) & "] LIKE " & spPara.ParameterName)
                Else
                    alstKeys.Add("[" & spPara.ParameterName.Trim("@"c) & "] = " & spPara.ParameterName)
                End If
            Next

            If alstKeys.Count > 0 Then
                strSql &= " WHERE " & Join(alstKeys.ToArray, " AND ")
            End If

            ' Appended after the WHERE clause, so the final text has the form "SELECT ... WHERE
            ' ... ORDER BY strOrderBy".
            strSql &= " ORDER BY " & strOrderBy

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                scmdTemp.Parameters.AddRange(aspParams)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataSetLikeSort = New clsDsxAttachmentType
                    ' The fill and the error wrapping work as in the other DataSet functions.
                    sdaTemp.Fill(GetDataSetLikeSort, "xAttachmentType")
                End Using
            End Using

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataSet for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="lngAttachmentTypeID">AttachmentTypeID.</param>
    ''' <returns>Typed Dataset.</returns>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataSet(ByVal scConnection As SqlConnection, _
                         ByVal lngAttachmentTypeID As Long) _
                         As clsDsxAttachmentType
        ' Key lookup that returns a typed DataSet instead of the typed DataTable returned by
        ' GetDataTable.
        Try
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID"

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                ' The Long maps to bigint. An ID with no matching row leaves the DataSet table
                ' empty rather than raising an error.
                scmdTemp.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataSet = New clsDsxAttachmentType
                    sdaTemp.Fill(GetDataSet, "xAttachmentType")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataSet for accessing table "xAttachmentType".
    ''' </summary>
    ''' <param name="strOrderBy">SQL "Order By" clause.</param>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="lngAttachmentTypeID">AttachmentTypeID.</param>
    ''' <returns>Typed Dataset.</returns>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetDataSetSort(ByVal strOrderBy As String, _
                         ByVal scConnection As SqlConnection, _
                         ByVal lngAttachmentTypeID As Long) _
                         As clsDsxAttachmentType
        ' This overload of GetDataSetSort is chosen when the third argument is a single Long.
        Try
            ' The sort text follows the fixed WHERE on the key and is used exactly as given.
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID ORDER BY " & strOrderBy

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                scmdTemp.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetDataSetSort = New clsDsxAttachmentType
                    sdaTemp.Fill(GetDataSetSort, "xAttachmentType")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxAttachmentType.GetDataSet: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

    ''' --------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a read-only DataSet for retrieving records from table 
    ''' "xAttachmentType" by primary key.
    ''' </summary>
    ''' <param name="scConnection">SqlClient SqlConnection.</param>
    ''' <param name="lngAttachmentTypeID">AttachmentTypeID.</param>
    ''' <returns>Typed Dataset.</returns>
    ''' --------------------------------------------------------------------------
    Friend Shared Function GetRecord(ByVal scConnection As SqlConnection, _
                         ByVal lngAttachmentTypeID As Long) As clsDsxAttachmentType
        ' Runs the same query as GetDataSet with a Long ID and returns the same kind of DataSet.
        ' Only the error message prefix differs.
        Try
            Dim strSql As String = "SELECT [AttachmentTypeID], [AttachmentTypeDescription] FROM [xAttachmentType] WHERE [AttachmentTypeID] = @AttachmentTypeID"

            Using scmdTemp As New SqlCommand(strSql, scConnection)
                ' The ID is bound as a bigint parameter, just as in the other key lookups.
                scmdTemp.Parameters.AddWithValue("@AttachmentTypeID", lngAttachmentTypeID)
                Using sdaTemp As New SqlDataAdapter(scmdTemp)
                    GetRecord = New clsDsxAttachmentType()
                    ' Zero or more rows end up in the "xAttachmentType" table of the new DataSet.
                    ' Callers that expect one record must check the row count themselves.
                    sdaTemp.Fill(GetRecord, "xAttachmentType")
                End Using
            End Using
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The prefix names GetRecord, so a failure here can be told apart from the same query
            ' run through GetDataSet.
            Throw New ApplicationException("clsDbxAttachmentType.GetRecord: Error retrieving data from table ""xAttachmentType"": " & ex.Message, ex)
        End Try
    End Function

End Class
