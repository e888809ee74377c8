' Reads rows of the iPickingSlipItem table through ADO.NET, always selecting the same five
' columns, and returns them as a typed DataSet, a typed DataTable or a single typed row. The
' filtered variants turn each SqlParameter's name into a column test by stripping its '@' and join
' the tests with AND. The Like variants switch string-valued tests from = to LIKE. The DataSet and
' record methods run on the bare connection, while the DataRow and DataTable methods attach the
' caller's transaction to the command. Every method wraps failures in an ApplicationException that
' carries a method label and the original exception as its inner exception, except
' ThreadAbortException, which passes through unchanged.
Partial Friend NotInheritable Class clsDbiPickingSlipItem

#Region " GetDataSet "
    ''' <summary>Retrieves all records from "iPickingSlipItem" as a DataSet, optionally sorting based on conditions.</summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause.</param>
    ''' <param name="aspParams">One or more SqlParameters for the WHERE clause, if required.</param>
    Friend Shared Function GetDataSetSort( _
                        ByVal strOrderBy As String, _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                        ) As clsDsiPickingSlipItem

        ' The Try also covers the '@' check below, so a badly named parameter comes back as an
        ' ApplicationException whose message starts with the method label and ends with the
        ' check's own text.
        Try

            ' Holds one "[Column] = @Column" fragment per parameter. It stays empty when no
            ' parameters are passed, which leaves the query unfiltered.
            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            ' Append parameters to where clause.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' The column name is derived from the parameter name, so each parameter must be
                ' named after a real column of iPickingSlipItem. A name such as "PickingSlipID"
                ' without the '@' is rejected here instead of being sent to the server.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Worked example: a parameter named "@PickingSlipID" yields "[PickingSlipID] =
                ' @PickingSlipID". Trim removes '@' from both ends of the name. The untrimmed name
                ' is kept on the right-hand side so that it binds to the same parameter object
                ' added to the command below.
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With two parameters, "@PickingSlipID" and "@ItemID", the text becomes "WHERE
            ' [PickingSlipID] = @PickingSlipID AND [ItemID] = @ItemID", so a row must satisfy
            ' every test.
            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            ' strOrderBy is appended verbatim after any WHERE clause, so it must be a valid SQL
            ' ordering list such as "[PickingSlipItemQty] DESC". An empty string leaves a bare
            ' ORDER BY, and the query then fails inside the Try.
            strSQL &= " ORDER BY " & strOrderBy

            ' No transaction is attached to this command. If the connection has a pending local
            ' transaction, ADO.NET refuses to run the command, so reads inside a transaction
            ' belong in the DataRow or DataTable methods.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                ' The caller's SqlParameter objects are added as they are, which is how the names
                ' written into the WHERE clause get their values. ADO.NET will not add a parameter
                ' that already belongs to another command's collection, so build fresh parameters
                ' for each call.
                cmSelect.Parameters.AddRange(aspParams)
                ' Fill opens the connection if it is closed and closes it again afterwards. It
                ' leaves an already-open connection open.
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    Dim dsData As New clsDsiPickingSlipItem
                    ' Passing "iPickingSlipItem" as the source table name makes Fill put the rows
                    ' into the DataSet table of that name instead of the default "Table".
                    daAdapter.Fill(dsData, "iPickingSlipItem")
                    Return dsData
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            ' Rethrown unwrapped so that the general handler below does not report a thread abort
            ' as a data error.
            Throw
        Catch exp As Exception
            ' Only the inner exception's Message is copied into the new text. The full original
            ' exception, such as a SqlException, stays reachable as InnerException.
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Retrieves records from "iPickingSlipItem" as a DataSet based on the supplied WHERE clause.</summary>
    ''' <param name="aspParams">One or more SqlParameters for the WHERE clause, if required.</param>
    Friend Shared Function GetDataSetLike( _
                            ByVal scConnection As SqlClient.SqlConnection, _
                            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                            ) As clsDsiPickingSlipItem

        ' Runs the filtered query without ordering. In SQL this is the same as GetRecordLike, and
        ' it differs from GetDataSetLikeSort only by the missing ORDER BY.
        Try

            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            ' Append parameters to where clause.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' The value's runtime type chooses the operator. A String becomes a LIKE test, so
                ' any wildcard must be inside the value itself. For example,
                ' "@PickingSlipItemNote" with value "urgent%" matches notes that start with
                ' "urgent". Numbers, dates, DBNull and Nothing fall through to equality.
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    ' A non-string value, such as a Long for "@ItemID", gives the same equality
                    ' test that GetRecord builds.
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            ' An empty aspParams leaves out the WHERE clause, so the whole table comes back.
            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            ' Runs on the connection without a transaction, like the other DataSet and record
            ' methods.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    ' A new typed DataSet is created on each call. The caller owns it and nothing
                    ' here keeps a reference.
                    Dim dsData As New clsDsiPickingSlipItem
                    daAdapter.Fill(dsData, "iPickingSlipItem")
                    Return dsData
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Retrieves records from "iPickingSlipItem" as a DataSet based on the supplied WHERE clause, optionally sorting based on conditions.</summary>
    ''' <param name="strOrderBy">SQL ORDER BY clause.</param>
    ''' <param name="aspParams">One or more SqlParameters for the WHERE clause, if required.</param>
    Friend Shared Function GetDataSetLikeSort( _
                            ByVal strOrderBy As String, _
                            ByVal scConnection As SqlClient.SqlConnection, _
                            ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                            ) As clsDsiPickingSlipItem

        ' Combines the LIKE/= filter with caller-supplied ordering. The ORDER BY text is appended
        ' after the WHERE clause, the position SQL requires.
        Try

            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            ' Append parameters to where clause.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Same operator rule as GetDataSetLike. Note that '_' is a single-character
                ' wildcard in LIKE, so a String value "A_1" also matches "AB1".
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            ' Example: strOrderBy "[ItemID], [PickingSlipItemQty] DESC" sorts the filtered rows by
            ' item, then by the largest quantity first.
            strSQL &= " ORDER BY " & strOrderBy

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    Dim dsData As New clsDsiPickingSlipItem
                    daAdapter.Fill(dsData, "iPickingSlipItem")
                    Return dsData
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Retrieves record from "iPickingSlipItem" as a DataSet based on primary key.</summary>
    Friend Shared Function GetDataSet( _
                            ByVal scConnection As SqlClient.SqlConnection, _
                            ByVal lngPickingSlipItemID As Long _
                            ) As clsDsiPickingSlipItem

        ' The SQL text is fixed apart from one named parameter, so no parameter-name check is
        ' needed here.
        Try

            ' Declared Const because no caller-supplied text goes into it.
            Const strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]" & _
                    " WHERE [PickingSlipItemID] = @PickingSlipItemID"

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                ' AddWithValue infers a BigInt parameter from the Long argument. For example, an
                ' ID of 42 returns a DataSet whose iPickingSlipItem table holds the rows with that
                ' ID.
                cmSelect.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    Dim dsData As New clsDsiPickingSlipItem
                    ' An ID that matches nothing is not an error: the DataSet comes back with an
                    ' empty table.
                    daAdapter.Fill(dsData, "iPickingSlipItem")
                    Return dsData
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Retrieves record from "iPickingSlipItem" as a DataSet based on primary key.</summary>
    Friend Shared Function GetDataSetSort( _
                            ByVal strOrderBy As String, _
                            ByVal scConnection As SqlClient.SqlConnection, _
                            ByVal lngPickingSlipItemID As Long _
                            ) As clsDsiPickingSlipItem

        ' Runs the same key query as GetDataSet plus an ORDER BY. The ordering only affects the
        ' result when more than one row carries the given ID.
        Try

            ' Not Const, unlike GetDataSet, because strOrderBy is concatenated at run time. The
            ' rule that an empty string makes the query fail applies here too.
            Dim strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]" & _
                    " WHERE [PickingSlipItemID] = @PickingSlipItemID" & _
                    " ORDER BY " & strOrderBy

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                ' Only the key is bound as a parameter; the ordering text goes into the SQL as
                ' written.
                cmSelect.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    Dim dsData As New clsDsiPickingSlipItem
                    daAdapter.Fill(dsData, "iPickingSlipItem")
                    Return dsData
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataSet: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

    End Function

#End Region

#Region " GetRecord "
    ''' <summary>Retrieves record from "iPickingSlipItem" based on primary key.</summary>
    Friend Shared Function GetRecord( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal lngPickingSlipItemID As Long _
                        ) As clsDsiPickingSlipItem

        ' Same SQL and same returned DataSet as GetDataSet for a key; only the label in the error
        ' text differs.
        Try

            Const strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]" & _
                    " WHERE [PickingSlipItemID] = @PickingSlipItemID"

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                ' Passing a Long selects this overload over the ParamArray one. To filter by ID
                ' through the other overload, pass a SqlParameter named "@PickingSlipItemID"
                ' instead.
                cmSelect.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    Dim dsData As New clsDsiPickingSlipItem
                    daAdapter.Fill(dsData, "iPickingSlipItem")
                    ' An unmatched key still returns a DataSet, with zero rows in its table, never
                    ' Nothing.
                    Return dsData
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetRecord: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Retrieves one or more records from "iPickingSlipItem" based on query parameters.</summary>
    ''' <param name="aspParams">One or more SqlParameters for the WHERE clause.</param>
    Friend Shared Function GetRecord( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                        ) As clsDsiPickingSlipItem

        ' Builds the same equality-only filter as GetDataSetSort, without the ORDER BY.
        Try

            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            ' Append parameters to where clause.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Every parameter becomes an equality test, strings included, so text values must
                ' equal the stored value. GetRecordLike is the variant that accepts patterns.
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' Called with no parameters, the query has no WHERE clause and returns every row.
            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    Dim dsData As New clsDsiPickingSlipItem
                    daAdapter.Fill(dsData, "iPickingSlipItem")
                    Return dsData
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetRecord: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

    End Function

    ''' <summary>Retrieves one or more records from "iPickingSlipItem" based on query parameters.</summary>
    ''' <param name="aspParams">One or more SqlParameters for the WHERE clause.</param>
    Friend Shared Function GetRecordLike( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                        ) As clsDsiPickingSlipItem

        ' In SQL this is identical to GetDataSetLike; only the label in the error text differs.
        Try

            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            ' Append parameters to where clause.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            ' The transaction rule from the other connection-only methods applies here too.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    Dim dsData As New clsDsiPickingSlipItem
                    daAdapter.Fill(dsData, "iPickingSlipItem")
                    Return dsData
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetRecord: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

    End Function

#End Region

#Region " GetDataRow as DriPickingSlipItem "
    ''' <summary>Retrieves first record from "iPickingSlipItem" as a DataRow.</summary>
    Friend Shared Function GetDataRow( _
                            ByVal scConnection As SqlClient.SqlConnection, _
                            ByVal stTransaction As SqlClient.SqlTransaction _
                            ) As clsDbiPickingSlipItem.clsDriPickingSlipItem
        ' Stays Nothing unless a row is read, so an empty result returns Nothing instead of
        ' throwing.
        Dim driData As clsDbiPickingSlipItem.clsDriPickingSlipItem = Nothing

        Try

            ' No WHERE clause: every row of the table is fetched, and only the first one is kept
            ' below.
            Dim strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            ' The transaction is set on the command so the read runs inside the caller's
            ' transaction and sees that transaction's own uncommitted changes. Nothing may be
            ' passed when no transaction is open.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    ' A typed table is filled directly, without a DataSet. The Using disposes that
                    ' table once the row is taken, and the returned row still belongs to it
                    ' through its Table property.
                    Using dtData As New clsDbiPickingSlipItem.clsDtiPickingSlipItem
                        ' There is no ORDER BY, so which row ends up first is whatever order the
                        ' server returns.
                        daAdapter.Fill(dtData)
                        ' Verify we have a row of data to work with (it is possible that no records exist).
                        If dtData.Rows.Count > 0 Then
                            ' Only the first row is handed back; any further rows are discarded
                            ' with the table.
                            driData = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

        ' The return sits after the Try so the Nothing case reaches the caller as well.
        Return driData
    End Function

    ''' <summary>Retrieves first record from "iPickingSlipItem" as a DriPickingSlipItem.</summary>
    ''' <param name="aspParams">One or more SqlParameters for the WHERE clause, if required.</param>
    Friend Shared Function GetDataRow( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal stTransaction As SqlClient.SqlTransaction, _
                        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                        ) As clsDbiPickingSlipItem.clsDriPickingSlipItem
        ' Stays Nothing unless at least one row matches the filter.
        Dim driData As clsDbiPickingSlipItem.clsDriPickingSlipItem = Nothing

        Try

            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            ' Append parameters to where clause.
            For Each spParam As SqlClient.SqlParameter In aspParams
                ' Same rule as the DataSet methods: each parameter name supplies both the column
                ' and the binding, so it must start with '@'.
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' Equality only, including for strings; GetDataRowLike is the variant that uses
                ' LIKE.
                lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
            Next

            ' With no parameters this behaves like the two-argument GetDataRow and returns the
            ' first row of the whole table. A call with just a connection and a transaction binds
            ' to that overload instead.
            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            ' Bound to the caller's transaction, like every DataRow and DataTable method.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    Using dtData As New clsDbiPickingSlipItem.clsDtiPickingSlipItem
                        daAdapter.Fill(dtData)
                        ' Verify we have a row of data to work with (it is possible that no records exist).
                        If dtData.Rows.Count > 0 Then
                            ' When several rows match, for example two items on the same slip
                            ' filtered by "@PickingSlipID", only the first one the server returns
                            ' is kept.
                            driData = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

        Return driData
    End Function

    ''' <summary>Retrieves first record from "iPickingSlipItem" as a DriPickingSlipItem.</summary>
    ''' <param name="aspParams">One or more SqlParameters for the WHERE clause, if required.</param>
    Friend Shared Function GetDataRowLike( _
                        ByVal scConnection As SqlClient.SqlConnection, _
                        ByVal stTransaction As SqlClient.SqlTransaction, _
                        ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                        ) As clsDbiPickingSlipItem.clsDriPickingSlipItem
        ' Stays Nothing when no row matches the filter.
        Dim driData As clsDbiPickingSlipItem.clsDriPickingSlipItem = Nothing

        Try

            Dim lstrWhere As New List(Of String)
            Dim strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            ' Append parameters to where clause.
            For Each spParam As SqlClient.SqlParameter In aspParams
                If Not spParam.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading '@'. Parameter: " & spParam.ParameterName)
                End If
                ' A String value turns the test into LIKE. For example, "@PickingSlipItemNote" =
                ' "%fragile%" returns the first row whose note contains "fragile". Non-string
                ' values fall back to equality.
                If TypeOf spParam.Value Is String Then
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] LIKE " & spParam.ParameterName)
                Else
                    lstrWhere.Add("[" & spParam.ParameterName.Trim("@"c) & "] = " & spParam.ParameterName)
                End If
            Next

            If lstrWhere.Count > 0 Then
                strSQL &= " WHERE " & Join(lstrWhere.ToArray, " AND ")
            End If

            ' The transaction goes on the command, so this read takes part in the caller's
            ' transaction.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                cmSelect.Parameters.AddRange(aspParams)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    Using dtData As New clsDbiPickingSlipItem.clsDtiPickingSlipItem
                        daAdapter.Fill(dtData)
                        ' Verify we have a row of data to work with (it is possible that no records exist).
                        If dtData.Rows.Count > 0 Then
                            ' Only the first match is returned, and with no ORDER BY which match
                            ' comes first depends on the server.
                            driData = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

        ' Returns Nothing for no match rather than raising an error.
        Return driData
    End Function

    ''' <summary>Retrieves record from "iPickingSlipItem" as a DriPickingSlipItem based on primary key.</summary>
    Friend Shared Function GetDataRow( _
                            ByVal scConnection As SqlClient.SqlConnection, _
                            ByVal stTransaction As SqlClient.SqlTransaction, _
                            ByVal lngPickingSlipItemID As Long _
                            ) As clsDbiPickingSlipItem.clsDriPickingSlipItem
        ' Stays Nothing when no row carries the given ID.
        Dim driData As clsDbiPickingSlipItem.clsDriPickingSlipItem = Nothing

        Try

            ' Const because the key is the only input, and it is bound as a parameter.
            Const strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]" & _
                    " WHERE [PickingSlipItemID] = @PickingSlipItemID"

            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                ' Passing a Long as the third argument selects this overload; passing
                ' SqlParameters selects the filter overload.
                cmSelect.Parameters.AddWithValue("@PickingSlipItemID", lngPickingSlipItemID)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    Using dtData As New clsDbiPickingSlipItem.clsDtiPickingSlipItem
                        daAdapter.Fill(dtData)
                        ' Verify we have a row of data to work with (it is possible that no records exist).
                        If dtData.Rows.Count > 0 Then
                            ' If somehow more than one row carries the ID, only the first returned
                            ' is kept.
                            driData = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataRow: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

        ' A missing ID yields Nothing, so callers must check the result before using it.
        Return driData
    End Function

#End Region

#Region " GetDataTable "
    ''' <summary>Retrieves all records from "iPickingSlipItem" as a DtiPickingSlipItem.</summary>
    Friend Shared Function GetDataTable( _
                            ByVal scConnection As SqlClient.SqlConnection, _
                            ByVal stTransaction As SqlClient.SqlTransaction _
                            ) As clsDbiPickingSlipItem.clsDtiPickingSlipItem

        ' Returns every row unsorted, inside the caller's transaction.
        Try

            Dim strSQL As String = "SELECT [PickingSlipItemID], [PickingSlipID], [ItemID], [PickingSlipItemNote], [PickingSlipItemQty] FROM [iPickingSlipItem]"

            ' The transaction may be Nothing when the connection has no pending transaction.
            Using cmSelect As New SqlClient.SqlCommand(strSQL, scConnection, stTransaction)
                Using daAdapter As New SqlClient.SqlDataAdapter(cmSelect)
                    ' Unlike the table in GetDataRow, this one is not disposed here; the caller
                    ' receives it and owns it.
                    Dim dtData As New clsDbiPickingSlipItem.clsDtiPickingSlipItem
                    ' An empty table in the database yields a table with zero rows, never Nothing.
                    daAdapter.Fill(dtData)
                    Return dtData
                End Using
            End Using

        Catch exp As Threading.ThreadAbortException
            Throw
        Catch exp As Exception
            Throw New ApplicationException("clsDbiPickingSlipItem.GetDataTable: Error retrieving data from table ""iPickingSlipItem"": " & exp.Message, exp)
        End Try

    End Function

#End Region

End Class
