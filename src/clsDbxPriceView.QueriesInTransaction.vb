' Reads rows of the xPriceView table into typed ADO.NET containers, using a connection and
' transaction that the caller supplies. Each method builds a SELECT of the same ten columns. It
' may add a WHERE clause, either built from SqlParameter names (equality, or LIKE for string
' values) or fixed to PriceViewID, and may append caller-supplied ORDER BY text. It then runs the
' query through a SqlDataAdapter into either a typed clsDtxPriceView table or a clsDsxPriceView
' data set under the table name "xPriceView". No state is shared between calls, the connection is
' never disposed here, and every failure except a thread abort is rethrown wrapped in an
' ApplicationException that keeps the original as its inner exception.
Partial Friend NotInheritable Class clsDbxPriceView

#Region "Select"
    ''' <summary>
    ''' Retrieves a populated strongly typed DataTable from table "xPriceView".
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY clause (without ORDER BY)</param>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use</param>
    ''' <param name="aspParams">Column and parameter pairs for WHERE clause</param>
    ''' <returns>Populated strongly typed DataTable</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataTableSort( _
        ByVal strOrderBy As String, _
        scConnection As System.Data.SqlClient.SqlConnection, _
        stTransaction As System.Data.SqlClient.SqlTransaction, _
        ParamArray aspParams As System.Data.SqlClient.SqlParameter() _
    ) As clsDbxPriceView.clsDtxPriceView
        Try
            ' Collects one SQL predicate per supplied parameter; they are joined with AND below,
            ' so a row is returned only when it satisfies every parameter at once.
            Dim lstrCriteria As New System.Collections.Generic.List(Of String)
            ' The column list and its order are the same in every method of this class, so the
            ' filled table receives these ten columns whatever filter or sort is applied.
            Dim strSQL As String = "" _
                    & "SELECT " _
                    & "[PriceViewID]," _
                    & " [PrivilegeID]," _
                    & " [PriceViewCost]," _
                    & " [PriceViewAverage]," _
                    & " [PriceViewSale]," _
                    & " [PriceViewSale1]," _
                    & " [PriceViewSale2]," _
                    & " [PriceViewSale3]," _
                    & " [PriceViewSale4]," _
                    & " [PriceViewSale5]" _
                    & " FROM [xPriceView]"

            ' Each parameter does double duty: its name without the leading @ names the column to
            ' filter, and its value is bound to the placeholder of the same name. A parameter must
            ' therefore be named after a real column of xPriceView, or the server rejects the
            ' query.
            For Each spParam In aspParams

                ' Checked before the name is used, because the name is written verbatim into the
                ' SQL as the placeholder. The exception thrown here is inside the Try, so the
                ' general handler below wraps it a second time.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' Example: a parameter named "@PrivilegeID" yields the predicate "[PrivilegeID] =
                ' @PrivilegeID", where the bracketed part is the column and the @ part is the
                ' bound value.
                lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' With no parameters the WHERE clause is left out and every row is read. With
            ' @PrivilegeID and @PriceViewCost the text becomes " WHERE [PrivilegeID] =
            ' @PrivilegeID AND [PriceViewCost] = @PriceViewCost".
            If lstrCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            ' Appended after the WHERE clause because SQL requires that order. strOrderBy is
            ' inserted as raw text rather than bound, so it must be valid ordering syntax such as
            ' "[PriceViewSale] DESC, [PriceViewID]". An empty or Nothing value leaves a bare ORDER
            ' BY, and the server error then surfaces as the wrapped ApplicationException.
            strSQL &= " ORDER BY " & strOrderBy

            ' The command is enlisted in stTransaction, so rows written earlier in the same
            ' uncommitted transaction are visible to this read. The transaction must belong to
            ' scConnection, and if the connection has a pending local transaction it must be
            ' passed here, or execution fails.
            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The caller's SqlParameter objects are attached directly, so their types and
                ' values are what the server receives, and their names must match the placeholders
                ' written into the WHERE clause.
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dtxTable As New clsDtxPriceView
                    ' Fill opens scConnection itself when it is closed and closes it again
                    ' afterwards; a connection that is already open stays open. Disposing the
                    ' command and adapter when the Using blocks end does not affect the rows
                    ' already loaded into the returned table.
                    sdaSelect.Fill(dtxTable)
                    Return dtxTable
                End Using 'sdaSelect
            End Using 'scmdSelect

        Catch ex As System.Threading.ThreadAbortException
            ' Rethrown unchanged so a thread abort keeps its own type instead of being turned into
            ' an ApplicationException by the general handler below.
            Throw
        Catch ex As Exception
            ' All other failures, such as the missing-@ check, a bad column name or a bad sort
            ' clause, are wrapped with the original kept as InnerException and its message
            ' appended.
            Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a populated strongly typed DataTable from table "xPriceView" using a LIKE clause.
    ''' </summary>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use</param>
    ''' <param name="aspParams">Column and parameter pairs for WHERE LIKE clause</param>
    ''' <returns>Populated strongly typed DataTable</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataTableLike( _
        scConnection As System.Data.SqlClient.SqlConnection, _
        stTransaction As System.Data.SqlClient.SqlTransaction, _
        ParamArray aspParams As System.Data.SqlClient.SqlParameter() _
    ) As clsDbxPriceView.clsDtxPriceView
        Try
            ' As in the equality variant, the predicates collected here are joined with AND, but
            ' each one may be a LIKE or an equality test depending on the parameter's value.
            Dim lstrCriteria As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "" _
                    & "SELECT " _
                    & "[PriceViewID]," _
                    & " [PrivilegeID]," _
                    & " [PriceViewCost]," _
                    & " [PriceViewAverage]," _
                    & " [PriceViewSale]," _
                    & " [PriceViewSale1]," _
                    & " [PriceViewSale2]," _
                    & " [PriceViewSale3]," _
                    & " [PriceViewSale4]," _
                    & " [PriceViewSale5]" _
                    & " FROM [xPriceView]"

            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The choice depends on the runtime type of Value, not on SqlDbType. A String
                ' value becomes a LIKE pattern, so % and _ inside it act as wildcards. A value of
                ' any other type, such as a Guid, a number or DBNull, is compared with equality.
                If TypeOf spParam.Value Is String Then
                    ' Example: a parameter "@PriceViewSale" whose value is the string "12%" yields
                    ' "[PriceViewSale] LIKE @PriceViewSale", which on the server matches any value
                    ' whose text starts with 12.
                    lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' Strings and non-strings can be mixed in one call. For instance, a string
                    ' @PriceViewSale and a Guid @PrivilegeID give "[PriceViewSale] LIKE
                    ' @PriceViewSale AND [PrivilegeID] = @PrivilegeID".
                    lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            ' No ORDER BY is appended in this variant, so the row order is whatever the server
            ' produces and is not guaranteed between calls.
            If lstrCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            ' Runs under the caller's transaction with the same rules as the other queries in this
            ' class; the caller's parameters are bound unchanged, so a LIKE pattern reaches the
            ' server exactly as supplied.
            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dtxTable As New clsDtxPriceView
                    sdaSelect.Fill(dtxTable)
                    Return dtxTable
                End Using 'sdaSelect
            End Using 'scmdSelect

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a populated strongly typed DataTable from table "xPriceView" using a LIKE clause.
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY clause (without ORDER BY).</param>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use</param>
    ''' <param name="aspParams">Column and parameter pairs for WHERE LIKE clause</param>
    ''' <returns>Populated strongly typed DataTable</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataTableLikeSort( _
        ByVal strOrderBy As String, _
        scConnection As System.Data.SqlClient.SqlConnection, _
        stTransaction As System.Data.SqlClient.SqlTransaction, _
        ParamArray aspParams As System.Data.SqlClient.SqlParameter() _
    ) As clsDbxPriceView.clsDtxPriceView
        Try
            ' Builds the same mixed LIKE and equality filter as GetDataTableLike and then adds
            ' caller-supplied sorting.
            Dim lstrCriteria As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "" _
                    & "SELECT " _
                    & "[PriceViewID]," _
                    & " [PrivilegeID]," _
                    & " [PriceViewCost]," _
                    & " [PriceViewAverage]," _
                    & " [PriceViewSale]," _
                    & " [PriceViewSale1]," _
                    & " [PriceViewSale2]," _
                    & " [PriceViewSale3]," _
                    & " [PriceViewSale4]," _
                    & " [PriceViewSale5]" _
                    & " FROM [xPriceView]"

            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' String values again select LIKE and everything else selects equality, so the
                ' sort below is applied only to the rows that pass this filter.
                If TypeOf spParam.Value Is String Then
                    lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If lstrCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            ' Comes after the WHERE clause built above. With no parameters this becomes a sorted
            ' read of the whole table, for example " FROM [xPriceView] ORDER BY [PriceViewCost]".
            strSQL &= " ORDER BY " & strOrderBy

            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dtxTable As New clsDtxPriceView
                    ' The typed table is filled in the order given by strOrderBy, so its rows keep
                    ' that order when enumerated.
                    sdaSelect.Fill(dtxTable)
                    Return dtxTable
                End Using 'sdaSelect
            End Using 'scmdSelect

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a populated strongly typed DataTable from table "xPriceView".
    ''' </summary>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use (optional)</param>
    ''' <returns>Populated strongly typed DataTable</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataTable( _
                ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                ByVal guidPriceViewID As System.Guid _
            ) As clsDbxPriceView.clsDtxPriceView

        Try
            ' The filter is fixed to PriceViewID instead of being built from parameters, so the
            ' result holds only the rows whose PriceViewID equals the given Guid, and is empty
            ' when none does.
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[PriceViewID]," _
                & " [PrivilegeID]," _
                & " [PriceViewCost]," _
                & " [PriceViewAverage]," _
                & " [PriceViewSale]," _
                & " [PriceViewSale1]," _
                & " [PriceViewSale2]," _
                & " [PriceViewSale3]," _
                & " [PriceViewSale4]," _
                & " [PriceViewSale5]" _
                & " FROM [xPriceView] WHERE [PriceViewID] = @PriceViewID"

            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' AddWithValue infers SqlDbType.UniqueIdentifier from the Guid, which matches the
                ' @PriceViewID placeholder in the fixed WHERE clause above.
                scmdSelect.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dtxTable As New clsDtxPriceView
                    ' An ID that matches nothing is not an error: Fill simply adds no rows, and
                    ' the empty typed table is returned.
                    sdaSelect.Fill(dtxTable)
                    Return dtxTable
                End Using 'sdaSelect
            End Using 'scmdSelect
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a populated strongly typed DataTable from table "xPriceView".
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY clause (without ORDER BY)</param>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use (optional)</param>
    ''' <returns>Populated strongly typed DataTable</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataTableSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                ByVal guidPriceViewID As System.Guid _
            ) As clsDbxPriceView.clsDtxPriceView

        Try
            ' The sort text follows the single-key filter. It only changes the result when more
            ' than one row shares this PriceViewID; an invalid strOrderBy still makes the whole
            ' query fail.
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[PriceViewID]," _
                & " [PrivilegeID]," _
                & " [PriceViewCost]," _
                & " [PriceViewAverage]," _
                & " [PriceViewSale]," _
                & " [PriceViewSale1]," _
                & " [PriceViewSale2]," _
                & " [PriceViewSale3]," _
                & " [PriceViewSale4]," _
                & " [PriceViewSale5]" _
                & " FROM [xPriceView] WHERE [PriceViewID] = @PriceViewID ORDER BY " & strOrderBy

            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Bound the same way as in the unsorted overload. Because the last argument is a
                ' Guid rather than SqlParameter objects, calls that pass a Guid resolve to this
                ' overload.
                scmdSelect.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dtxTable As New clsDtxPriceView
                    sdaSelect.Fill(dtxTable)
                    Return dtxTable
                End Using 'sdaSelect
            End Using 'scmdSelect
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataTable: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a populated strongly typed DataSet from table "xPriceView".
    ''' </summary>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use</param>
    ''' <returns>Populated strongly typed DataSet</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSet( _
                scConnection As System.Data.SqlClient.SqlConnection, _
                stTransaction As System.Data.SqlClient.SqlTransaction _
            ) As clsDsxPriceView
        Try
            ' An unfiltered read of every row. Nothing is bound, so the SQL is sent exactly as
            ' written here.
            Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView]"
            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dsxSet As New clsDsxPriceView
                    ' The rows are placed in the data set's table named "xPriceView". If
                    ' clsDsxPriceView defines a table with that name, its typed columns receive
                    ' the data; otherwise Fill creates a plain table with that name.
                    sdaSelect.Fill(dsxSet, "xPriceView")
                    Return dsxSet
                End Using 'sdaSelect
            End Using 'scmdSelect
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a populated strongly typed DataSet from table "xPriceView".
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY clause (without ORDER BY)</param>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use</param>
    ''' <returns>Populated strongly typed DataSet</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSetSort( _
                ByVal strOrderBy As String, _
                scConnection As System.Data.SqlClient.SqlConnection, _
                stTransaction As System.Data.SqlClient.SqlTransaction _
            ) As clsDsxPriceView
        Try
            ' With no filter, strOrderBy goes straight after FROM. For example, "[PriceViewCost]
            ' DESC" gives "... FROM [xPriceView] ORDER BY [PriceViewCost] DESC".
            Dim strSQL As String = "SELECT [PriceViewID], [PrivilegeID], [PriceViewCost], [PriceViewAverage], [PriceViewSale], [PriceViewSale1], [PriceViewSale2], [PriceViewSale3], [PriceViewSale4], [PriceViewSale5] FROM [xPriceView] ORDER BY " & strOrderBy

            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)

                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dsxSet As New clsDsxPriceView
                    ' Filling with the explicit table name keeps the sorted rows in the same
                    ' "xPriceView" table that the other data set methods use.
                    sdaSelect.Fill(dsxSet, "xPriceView")
                    Return dsxSet
                End Using 'sdaSelect
            End Using 'scmdSelect
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a populated strongly typed DataSet from table "xPriceView".
    ''' </summary>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use</param>
    ''' <param name="aspParams">Column and parameter pairs for WHERE clause</param>
    ''' <returns>Populated strongly typed DataSet</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSet( _
        scConnection As System.Data.SqlClient.SqlConnection, _
        stTransaction As System.Data.SqlClient.SqlTransaction, _
        ParamArray aspParams As System.Data.SqlClient.SqlParameter() _
    ) As clsDsxPriceView
        Try
            Dim lstrCriteria As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "" _
                    & "SELECT " _
                    & "[PriceViewID]," _
                    & " [PrivilegeID]," _
                    & " [PriceViewCost]," _
                    & " [PriceViewAverage]," _
                    & " [PriceViewSale]," _
                    & " [PriceViewSale1]," _
                    & " [PriceViewSale2]," _
                    & " [PriceViewSale3]," _
                    & " [PriceViewSale4]," _
                    & " [PriceViewSale5]" _
                    & " FROM [xPriceView]"

            ' Equality only. Unlike the Like variants, string values are compared with = here, so
            ' % and _ in a value are matched literally rather than as wildcards.
            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            ' With an empty parameter list the generated SQL is identical to the two-argument
            ' GetDataSet, so both return the same rows.
            If lstrCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dsxSet As New clsDsxPriceView
                    ' The result has the same shape as the unfiltered data set; only the number of
                    ' rows in the "xPriceView" table differs.
                    sdaSelect.Fill(dsxSet, "xPriceView")
                    Return dsxSet
                End Using 'sdaSelect
            End Using 'scmdSelect

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a populated strongly typed DataSet from table "xPriceView".
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY clause (without ORDER BY)</param>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use</param>
    ''' <param name="aspParams">Column and parameter pairs for WHERE clause</param>
    ''' <returns>Populated strongly typed DataSet</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSetSort( _
        ByVal strOrderBy As String, _
        scConnection As System.Data.SqlClient.SqlConnection, _
        stTransaction As System.Data.SqlClient.SqlTransaction, _
        ParamArray aspParams As System.Data.SqlClient.SqlParameter() _
    ) As clsDsxPriceView
        Try
            Dim lstrCriteria As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "" _
                    & "SELECT " _
                    & "[PriceViewID]," _
                    & " [PrivilegeID]," _
                    & " [PriceViewCost]," _
                    & " [PriceViewAverage]," _
                    & " [PriceViewSale]," _
                    & " [PriceViewSale1]," _
                    & " [PriceViewSale2]," _
                    & " [PriceViewSale3]," _
                    & " [PriceViewSale4]," _
                    & " [PriceViewSale5]" _
                    & " FROM [xPriceView]"

            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The same equality predicate is built as in the unsorted overload. The column
                ' name comes from the parameter name, so a parameter cannot filter on a column
                ' that its own name doesn't spell.
                lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)

            Next

            If lstrCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            ' Added only after the optional WHERE clause so the statement stays in valid order;
            ' skipping the WHERE clause when there are no parameters keeps this suffix valid as
            ' well.
            strSQL &= " ORDER BY " & strOrderBy

            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dsxSet As New clsDsxPriceView
                    sdaSelect.Fill(dsxSet, "xPriceView")
                    Return dsxSet
                End Using 'sdaSelect
            End Using 'scmdSelect

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a populated strongly typed DataSet from table "xPriceView" using a LIKE clause.
    ''' </summary>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use</param>
    ''' <param name="aspParams">Column and parameter pairs for WHERE LIKE clause</param>
    ''' <returns>Populated strongly typed DataSet</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSetLike( _
        scConnection As System.Data.SqlClient.SqlConnection, _
        stTransaction As System.Data.SqlClient.SqlTransaction, _
        ParamArray aspParams As System.Data.SqlClient.SqlParameter() _
    ) As clsDsxPriceView
        Try
            Dim lstrCriteria As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "" _
                    & "SELECT " _
                    & "[PriceViewID]," _
                    & " [PrivilegeID]," _
                    & " [PriceViewCost]," _
                    & " [PriceViewAverage]," _
                    & " [PriceViewSale]," _
                    & " [PriceViewSale1]," _
                    & " [PriceViewSale2]," _
                    & " [PriceViewSale3]," _
                    & " [PriceViewSale4]," _
                    & " [PriceViewSale5]" _
                    & " FROM [xPriceView]"

            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The same rule as the typed-table Like methods: the runtime type String chooses
                ' LIKE, and any other value chooses equality.
                If TypeOf spParam.Value Is String Then
                    lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If lstrCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The parameters are bound unchanged, so a LIKE pattern such as "a%" reaches the
                ' server exactly as supplied and is not escaped or wrapped with extra wildcards.
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dsxSet As New clsDsxPriceView
                    ' Without ORDER BY, the order of the rows in the returned data set is not
                    ' guaranteed.
                    sdaSelect.Fill(dsxSet, "xPriceView")
                    Return dsxSet
                End Using 'sdaSelect
            End Using 'scmdSelect

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a populated strongly typed DataSet from table "xPriceView" using a LIKE clause.
    ''' </summary>
    ''' <param name="strOrderBy">ORDER BY clause (without ORDER BY)</param>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use</param>
    ''' <param name="aspParams">Column and parameter pairs for WHERE LIKE clause</param>
    ''' <returns>Populated strongly typed DataSet</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSetLikeSort( _
        ByVal strOrderBy As String, _
        scConnection As System.Data.SqlClient.SqlConnection, _
        stTransaction As System.Data.SqlClient.SqlTransaction, _
        ParamArray aspParams As System.Data.SqlClient.SqlParameter() _
    ) As clsDsxPriceView
        Try
            Dim lstrCriteria As New System.Collections.Generic.List(Of String)
            Dim strSQL As String = "" _
                    & "SELECT " _
                    & "[PriceViewID]," _
                    & " [PrivilegeID]," _
                    & " [PriceViewCost]," _
                    & " [PriceViewAverage]," _
                    & " [PriceViewSale]," _
                    & " [PriceViewSale1]," _
                    & " [PriceViewSale2]," _
                    & " [PriceViewSale3]," _
                    & " [PriceViewSale4]," _
                    & " [PriceViewSale5]" _
                    & " FROM [xPriceView]"

            For Each spParam In aspParams

                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If

                ' The LIKE or equality choice is made per parameter, so each predicate in the
                ' joined AND list can use a different operator.
                If TypeOf spParam.Value Is String Then
                    lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrCriteria.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If

            Next

            If lstrCriteria.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrCriteria.ToArray, " AND ")
            End If

            ' The sort is applied after the LIKE filter, for example "... WHERE [PriceViewSale]
            ' LIKE @PriceViewSale ORDER BY [PriceViewSale]".
            strSQL &= " ORDER BY " & strOrderBy

            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                scmdSelect.Parameters.AddRange(aspParams)

                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dsxSet As New clsDsxPriceView
                    sdaSelect.Fill(dsxSet, "xPriceView")
                    Return dsxSet
                End Using 'sdaSelect
            End Using 'scmdSelect

        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Retrieves a populated strongly typed DataSet from table "xPriceView".
    ''' </summary>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use (optional)</param>
    ''' <returns>Populated strongly typed DataSet</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetDataSet( _
                ByVal scConnection As System.Data.SqlClient.SqlConnection, _
                ByVal stTransaction As System.Data.SqlClient.SqlTransaction, _
                ByVal guidPriceViewID As System.Guid _
            ) As clsDsxPriceView

        Try
            ' The same query and binding as GetRecord; both return the rows for one PriceViewID
            ' wrapped in a clsDsxPriceView data set.
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[PriceViewID]," _
                & " [PrivilegeID]," _
                & " [PriceViewCost]," _
                & " [PriceViewAverage]," _
                & " [PriceViewSale]," _
                & " [PriceViewSale1]," _
                & " [PriceViewSale2]," _
                & " [PriceViewSale3]," _
                & " [PriceViewSale4]," _
                & " [PriceViewSale5]" _
                & " FROM [xPriceView] WHERE [PriceViewID] = @PriceViewID"

            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' The Guid is bound as UniqueIdentifier, so the comparison is done by the server
                ' on the key value and not on a text form.
                scmdSelect.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dsxSet As New clsDsxPriceView
                    ' An unmatched ID leaves the "xPriceView" table empty instead of raising an
                    ' exception, so callers must check the row count.
                    sdaSelect.Fill(dsxSet, "xPriceView")
                    Return dsxSet
                End Using 'sdaSelect
            End Using 'scmdSelect
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbxPriceView.GetDataSet: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function
    ''' <summary>
    ''' Retrieves a 1-row populated strongly typed DataSet from table "xPriceView".
    ''' </summary>
    ''' <param name="scConnection">Connection to use</param>
    ''' <param name="stTransaction">Transaction to use</param>
    ''' <param name="guidPriceViewID">Value for Primary Key</param>
    ''' <returns>1-row populated strongly typed DataSet</returns>
    ''' <remarks>Auto-generated</remarks>
    Friend Shared Function GetRecord( _
        scConnection As System.Data.SqlClient.SqlConnection, _
        stTransaction As System.Data.SqlClient.SqlTransaction, _
        guidPriceViewID As System.Guid _
    ) As clsDsxPriceView

        Try
            ' The single-row result described above depends on PriceViewID being unique in the
            ' table. This method does not check the count, and a missing ID yields an empty table.
            Dim strSQL As String = "" _
                & "SELECT " _
                & "[PriceViewID]," _
                & " [PrivilegeID]," _
                & " [PriceViewCost]," _
                & " [PriceViewAverage]," _
                & " [PriceViewSale]," _
                & " [PriceViewSale1]," _
                & " [PriceViewSale2]," _
                & " [PriceViewSale3]," _
                & " [PriceViewSale4]," _
                & " [PriceViewSale5]" _
                & " FROM [xPriceView] WHERE [PriceViewID] = @PriceViewID"

            Using scmdSelect As New System.Data.SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Same binding as the other single-key lookups; the Guid parameter fills the only
                ' placeholder in the fixed WHERE clause.
                scmdSelect.Parameters.AddWithValue("@PriceViewID", guidPriceViewID)
                Using sdaSelect As New System.Data.SqlClient.SqlDataAdapter(scmdSelect)
                    Dim dsxSet As New clsDsxPriceView
                    ' Callers typically take the first row of the "xPriceView" table, which exists
                    ' only when the ID was found.
                    sdaSelect.Fill(dsxSet, "xPriceView")
                    Return dsxSet
                End Using 'sdaSelect
            End Using 'scmdSelect
        Catch ex As System.Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' The message names GetRecord and keeps the original exception as InnerException, so
            ' server errors and connection or transaction mismatches can be traced from it.
            Throw New ApplicationException("clsDbxPriceView.GetRecord: Error retrieving data from table ""xPriceView"": " & ex.Message, ex)
        End Try

    End Function
#End Region

End Class
