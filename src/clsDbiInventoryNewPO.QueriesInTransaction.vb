' Reads rows of the iInventoryNewPO table through a connection and transaction that the caller
' supplies, and returns them as the typed row, table or dataset classes clsDriInventoryNewPO,
' clsDtiInventoryNewPO and clsDsiInventoryNewPO. Every query selects the same seven columns. The
' variants differ in the WHERE clause: none, a single InventoryNewPOID, or one condition per
' SqlParameter joined by AND, using = or, in the Like variants, LIKE for string values. They also
' differ in whether an ORDER BY is appended, and sort text always passes through GetOrderByClause
' first. Any failure inside a query method, other than a thread abort, reaches the caller as an
' ApplicationException that wraps the original error.
Partial Friend NotInheritable Class clsDbiInventoryNewPO

#Region "Select Command"

    ''' <summary>
    '''   Gets a single row from the <c>iInventoryNewPO</c> table.
    ''' </summary>
    ''' <returns>
    '''   A <see cref="clsDriInventoryNewPO"/> containing the returned
    '''   data, or null if <paramref name="aspParams"/> yields no rows.
    ''' </returns>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="stTransaction">The transaction to enlist.</param>
    ''' <param name="aspParams">
    '''   Optional condition parameters used to select the row. An equals
    '''   condition with 'AND' logical operators is used.
    ''' </param>
    Friend Shared Function GetDataRow( _
      ByVal scConnection As SqlClient.SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction, _
      ByVal ParamArray aspParams() As SqlClient.SqlParameter _
      ) As clsDriInventoryNewPO
        ' Stays Nothing when the filter matches no row, and that Nothing is the "no row" result
        ' the caller receives.
        Dim driData As clsDriInventoryNewPO = Nothing
        Try
            Dim lstConds As New List(Of String)
            Dim pa As SqlClient.SqlParameter
            Dim strSQL As String
            'Build SQL command
            strSQL = _
              "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
              "[InventoryNewPOShipTo] " & _
              "FROM [iInventoryNewPO]"
            'If parameters have been supplied, add a WHERE clause
            For Each pa In aspParams
                ' Each parameter name is used twice: with its '@' it is the placeholder, and
                ' without it it is the column name. A name lacking the '@' is refused before any
                ' SQL runs. This throw happens inside the Try, so the caller receives it wrapped
                ' by the handler below.
                If Not pa.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading " & _
                      "'@'. Parameter: " & pa.ParameterName)
                End If
                ' Trim strips '@' from both ends, so "@InventoryNewPONo" yields
                ' "[InventoryNewPONo] = @InventoryNewPONo". The trimmed name must match a column
                ' of iInventoryNewPO or the server rejects the query.
                lstConds.Add( _
                  "[" & pa.ParameterName.Trim("@"c) & "] = " & pa.ParameterName)
            Next
            ' With no parameters there is no WHERE and the whole table is read. Two parameters
            ' give, for example, "WHERE [InventoryNewPONo] = @InventoryNewPONo AND
            ' [InventoryNewPOShipTo] = @InventoryNewPOShipTo".
            If lstConds.Count > 0 Then
                strSQL &= " WHERE " & Join(lstConds.ToArray, " AND ")
            End If
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
              strSQL, scConnection, stTransaction)
                ' The caller's own SqlParameter objects are attached to this command, so their
                ' values and declared types are what the query receives.
                scCommand.Parameters.AddRange(aspParams)
                ' When stTransaction is given it must belong to scConnection, or running the
                ' command fails and the error is wrapped below.
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtData As New clsDtiInventoryNewPO()
                        sdaAdapter.Fill(dtData)
                        ' Only the first row is kept when several rows match. With no ORDER BY,
                        ' the server decides which row comes first.
                        If dtData.Rows.Count > 0 Then
                            driData = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            ' Thread aborts are rethrown unchanged instead of being wrapped as data errors.
            Throw
        Catch ex As Exception
            ' Every other error is wrapped with the table name prefixed to the message and the
            ' original kept as InnerException. This covers the missing-'@' check, a Nothing
            ' parameter array and SQL errors.
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
             "GetDataRow: Error retrieving data from table " & _
             """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        Return driData
    End Function

    ''' <summary>
    '''   Gets a single row from the <c>iInventoryNewPO</c> table
    '''   using a LIKE condition for strings.
    ''' </summary>
    ''' <returns>
    '''   A <see cref="clsDriInventoryNewPO"/> containing the returned
    '''   data, or null if <paramref name="aspParams"/> yields no rows.
    ''' </returns>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="stTransaction">The transaction to enlist.</param>
    ''' <param name="aspParams">
    '''   Optional condition parameters used to select the row. An equals
    '''   condition, or a LIKE condition for strings, with 'AND' logical
    '''   operators is used.
    ''' </param>
    Friend Shared Function GetDataRowLike( _
      ByVal scConnection As SqlClient.SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction, _
      ByVal ParamArray aspParams() As SqlClient.SqlParameter _
      ) As clsDriInventoryNewPO
        ' Stays Nothing when no row matches the mix of LIKE and equality conditions built below.
        Dim driData As clsDriInventoryNewPO = Nothing
        Try
            Dim lstConds As New List(Of String)
            Dim pa As SqlClient.SqlParameter
            Dim strSQL As String
            'Build SQL command
            strSQL = _
              "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
              "[InventoryNewPOShipTo] " & _
              "FROM [iInventoryNewPO]"
            'If parameters have been supplied, add a WHERE clause
            For Each pa In aspParams
                If Not pa.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading " & _
                      "'@'. Parameter: " & pa.ParameterName)
                End If
                ' The operator is chosen per parameter from the runtime type of its Value. A
                ' String value uses LIKE, so % and _ inside it act as wildcards; for example,
                ' "PO-1%" matches every number starting with "PO-1". Numbers, dates and Nothing
                ' values use =.
                If TypeOf pa.Value Is String Then
                    lstConds.Add( _
                      "[" & pa.ParameterName.Trim("@"c) & "] LIKE " & _
                      pa.ParameterName)
                Else
                    lstConds.Add( _
                      "[" & pa.ParameterName.Trim("@"c) & "] = " & _
                      pa.ParameterName)
                End If
            Next
            If lstConds.Count > 0 Then
                strSQL &= " WHERE " & Join(lstConds.ToArray, " AND ")
            End If
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
              strSQL, scConnection, stTransaction)
                ' The same parameter objects supply the values for both the LIKE and the =
                ' conditions.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtData As New clsDtiInventoryNewPO()
                        sdaAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            ' As in GetDataRow, only the first of possibly several matches is
                            ' returned. Wildcard patterns make several matches more likely.
                            driData = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            ' Any failure here is wrapped the same way as in GetDataRow, with the original kept as
            ' InnerException.
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
             "GetDataRow: Error retrieving data from table " & _
             """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        Return driData
    End Function

    ''' <summary>
    ''' Fetches a row by its InventoryNewPOID. The ID is the only input, so no column name or
    ''' operator comes from the caller, and the result is Nothing when no row has that ID.
    ''' </summary>
    Friend Shared Function GetDataRow( _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal stTransaction As SqlClient.SqlTransaction, _
                ByVal lngInventoryNewPOID As Int64 _
                ) As clsDriInventoryNewPO
        Dim driData As clsDriInventoryNewPO = Nothing
        Try
            Dim strSQL As String
            'Build SQL command
            strSQL = _
                "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
                "[InventoryNewPOShipTo] " & _
                "FROM [iInventoryNewPO] " & _
                "WHERE [InventoryNewPOID] = @InventoryNewPOID"
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
                    strSQL, scConnection, stTransaction)
                ' AddWithValue infers the SQL type from the Int64 argument, so the value is sent
                ' as bigint.
                scCommand.Parameters.AddWithValue( _
                    "@InventoryNewPOID", lngInventoryNewPOID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    Using dtData As New clsDtiInventoryNewPO()
                        sdaAdapter.Fill(dtData)
                        If dtData.Rows.Count > 0 Then
                            ' Only the first row is kept if several rows share the ID.
                            driData = dtData.Rows(0)
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
                "GetDataRow: Error retrieving data from table " & _
                """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        Return driData
    End Function

    ''' <summary>
    ''' Reads the entire table, with no filter and no sort.
    ''' </summary>
    Friend Shared Function GetDataTable( _
      ByVal scConnection As SqlClient.SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction _
      ) As clsDtiInventoryNewPO
        Dim dtData As clsDtiInventoryNewPO = Nothing
        Try
            Dim strSQL As String
            'Build SQL command
            strSQL = _
              "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
              "[InventoryNewPOShipTo] " & _
              "FROM [iInventoryNewPO]"
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
              strSQL, scConnection, stTransaction)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' The table is created before Fill, so a query that matches nothing returns an
                    ' empty table rather than Nothing.
                    dtData = New clsDtiInventoryNewPO()
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
              "GetDataTable: Error retrieving data from table " & _
              """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        ' Reached only after Fill succeeds, so the Nothing initial value never escapes to a
        ' caller.
        Return dtData
    End Function

    ''' <summary>
    ''' Reads the whole table in the order given by strOrderBy. The sort text is checked and
    ''' rewritten by GetOrderByClause before it enters the SQL.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlClient.SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction _
      ) As clsDtiInventoryNewPO

        Dim dtData As clsDtiInventoryNewPO = Nothing
        Try
            Dim strSQL As String
            'Build SQL command
            strSQL = _
              "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
              "[InventoryNewPOShipTo] " & _
              "FROM [iInventoryNewPO] " & _
              "ORDER BY " & GetOrderByClause(strOrderBy)
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
              strSQL, scConnection, stTransaction)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtData = New clsDtiInventoryNewPO()
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
              "GetDataTable: Error retrieving data from table " & _
              """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function

    ''' <summary>
    ''' Applies the same equality filter as the parameter form of GetDataRow but keeps all matching
    ''' rows. With no parameters it returns the whole table, like the parameterless overload.
    ''' </summary>
    Friend Shared Function GetDataTable( _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal stTransaction As SqlClient.SqlTransaction, _
                ByVal ParamArray aspParams() As SqlClient.SqlParameter _
                ) As clsDtiInventoryNewPO
        Dim dtData As clsDtiInventoryNewPO = Nothing
        Try
            Dim lstConds As New List(Of String)
            Dim pa As SqlClient.SqlParameter
            Dim strSQL As String
            'Build SQL command
            strSQL = _
                "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
                "[InventoryNewPOShipTo] " & _
                "FROM [iInventoryNewPO]"
            'If parameters have been supplied, add a WHERE clause
            For Each pa In aspParams
                If Not pa.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading " & _
                        "'@'. Parameter: " & pa.ParameterName)
                End If
                ' Each parameter adds one "[column] = @column" term. Conditions only narrow the
                ' result, since they are joined by AND.
                lstConds.Add( _
                    "[" & pa.ParameterName.Trim("@"c) & "] = " & pa.ParameterName)
            Next
            If lstConds.Count > 0 Then
                strSQL &= " WHERE " & Join(lstConds.ToArray, " AND ")
            End If
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
                    strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtData = New clsDtiInventoryNewPO()
                    ' Zero matches leave the new table empty. The table is never Nothing on a
                    ' normal return.
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
                "GetDataTable: Error retrieving data from table " & _
                """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function

    ''' <summary>
    ''' Combines the equality filter with a validated sort. The optional WHERE is built first so the
    ''' ORDER BY can follow it.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlClient.SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction, _
      ByVal ParamArray aspParams() As SqlClient.SqlParameter _
      ) As clsDtiInventoryNewPO

        Dim dtData As clsDtiInventoryNewPO = Nothing
        Try
            Dim lstConds As New List(Of String)
            Dim pa As SqlClient.SqlParameter
            Dim strSQL As String
            'Build SQL command
            strSQL = _
              "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
              "[InventoryNewPOShipTo] " & _
              "FROM [iInventoryNewPO]"
            'If parameters have been supplied, add a WHERE clause
            For Each pa In aspParams
                If Not pa.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading " & _
                      "'@'. Parameter: " & pa.ParameterName)
                End If
                lstConds.Add( _
                  "[" & pa.ParameterName.Trim("@"c) & "] = " & pa.ParameterName)
            Next
            If lstConds.Count > 0 Then
                strSQL &= " WHERE " & Join(lstConds.ToArray, " AND ")
            End If
            ' ORDER BY is appended last, after the optional WHERE, as SQL requires. For example,
            ' @InventoryNewPOUserName with "InventoryNewPODate desc" gives "... WHERE
            ' [InventoryNewPOUserName] = @InventoryNewPOUserName ORDER BY [InventoryNewPODate]
            ' DESC". A bad sort string is reported only after every parameter name has passed its
            ' '@' check.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
              strSQL, scConnection, stTransaction)
                ' Parameters are attached after the text is complete, and the ORDER BY adds no
                ' placeholders of its own.
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtData = New clsDtiInventoryNewPO()
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
              "GetDataTable: Error retrieving data from table " & _
              """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function

    ''' <summary>
    '''   Gets rows from the <c>iInventoryNewPO</c> table using a LIKE
    '''   condition for strings.
    ''' </summary>
    ''' <returns>
    '''   A <see cref="clsDtiInventoryNewPO"/> containing the returned
    '''   data.
    ''' </returns>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="stTransaction">The transaction to enlist.</param>
    ''' <param name="aspParams">
    '''   Optional condition parameters used to select rows. An equals
    '''   condition, or a LIKE condition for strings, with 'AND' logical
    '''   operators is used.
    ''' </param>
    Friend Shared Function GetDataTableLike( _
      ByVal scConnection As SqlClient.SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction, _
      ByVal ParamArray aspParams() As SqlClient.SqlParameter _
      ) As clsDtiInventoryNewPO
        Dim dtData As clsDtiInventoryNewPO = Nothing
        Try
            Dim lstConds As New List(Of String)
            Dim pa As SqlClient.SqlParameter
            Dim strSQL As String
            'Build SQL command
            strSQL = _
              "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
              "[InventoryNewPOShipTo] " & _
              "FROM [iInventoryNewPO]"
            'If parameters have been supplied, add a WHERE clause
            For Each pa In aspParams
                If Not pa.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading " & _
                      "'@'. Parameter: " & pa.ParameterName)
                End If
                ' Uses the same per-value operator choice as GetDataRowLike. For example, a
                ' DateTime value for @InventoryNewPODate gives "=", while a String value for
                ' @InventoryNewPOShipTo gives "LIKE".
                If TypeOf pa.Value Is String Then
                    lstConds.Add( _
                      "[" & pa.ParameterName.Trim("@"c) & "] LIKE " & _
                      pa.ParameterName)
                Else
                    lstConds.Add( _
                      "[" & pa.ParameterName.Trim("@"c) & "] = " & _
                      pa.ParameterName)
                End If
            Next
            If lstConds.Count > 0 Then
                strSQL &= " WHERE " & Join(lstConds.ToArray, " AND ")
            End If
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
              strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtData = New clsDtiInventoryNewPO()
                    ' Every matching row is kept, in whatever order the server returns them.
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
              "GetDataTable: Error retrieving data from table " & _
              """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function

    ''' <summary>
    '''   Gets rows from the <c>iInventoryNewPO</c> table using a LIKE
    '''   condition for strings.
    ''' </summary>
    ''' <returns>
    '''   A <see cref="clsDtiInventoryNewPO"/> containing the returned
    '''   data.
    ''' </returns>
    ''' <param name="scConnection">The connection to use.</param>
    ''' <param name="stTransaction">The transaction to enlist.</param>
    ''' <param name="aspParams">
    '''   Optional condition parameters used to select rows. An equals
    '''   condition, or a LIKE condition for strings, with 'AND' logical
    '''   operators is used.
    ''' </param>
    Friend Shared Function GetDataTableLikeSort( _
      ByVal strOrderBy As String, _
      ByVal scConnection As SqlClient.SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction, _
      ByVal ParamArray aspParams() As SqlClient.SqlParameter _
      ) As clsDtiInventoryNewPO
        ' Starts as Nothing but is replaced by a new table before Fill, so a normal return always
        ' carries a table, possibly empty.
        Dim dtData As clsDtiInventoryNewPO = Nothing
        Try
            Dim lstConds As New List(Of String)
            Dim pa As SqlClient.SqlParameter
            Dim strSQL As String
            'Build SQL command
            strSQL = _
              "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
              "[InventoryNewPOShipTo] " & _
              "FROM [iInventoryNewPO]"
            'If parameters have been supplied, add a WHERE clause
            For Each pa In aspParams
                If Not pa.ParameterName.StartsWith("@") Then
                    Throw New ApplicationException("Parameter name missing leading " & _
                      "'@'. Parameter: " & pa.ParameterName)
                End If
                ' A String value becomes a LIKE pattern; any other value type is compared with =.
                If TypeOf pa.Value Is String Then
                    lstConds.Add( _
                      "[" & pa.ParameterName.Trim("@"c) & "] LIKE " & _
                      pa.ParameterName)
                Else
                    lstConds.Add( _
                      "[" & pa.ParameterName.Trim("@"c) & "] = " & _
                      pa.ParameterName)
                End If
            Next
            If lstConds.Count > 0 Then
                strSQL &= " WHERE " & Join(lstConds.ToArray, " AND ")
            End If
            ' The validated sort follows the LIKE and = conditions. For example,
            ' "InventoryNewPONo" alone sorts ascending by the server default.
            strSQL &= " ORDER BY " & GetOrderByClause(strOrderBy)
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
              strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddRange(aspParams)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtData = New clsDtiInventoryNewPO()
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
              "GetDataTable: Error retrieving data from table " & _
              """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function

    ''' <summary>
    ''' Returns every row whose InventoryNewPOID equals the value, as a table instead of a single
    ''' row. The table is empty when none match.
    ''' </summary>
    Friend Shared Function GetDataTable( _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal stTransaction As SqlClient.SqlTransaction, _
                ByVal lngInventoryNewPOID As Int64 _
                ) As clsDtiInventoryNewPO
        Dim dtData As clsDtiInventoryNewPO = Nothing
        Try
            Dim strSQL As String
            'Build SQL command
            strSQL = _
                "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
                "[InventoryNewPOShipTo] " & _
                "FROM [iInventoryNewPO] " & _
                "WHERE [InventoryNewPOID] = @InventoryNewPOID"
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
                    strSQL, scConnection, stTransaction)
                ' The value is sent as bigint because AddWithValue infers the type from the Int64
                ' argument.
                scCommand.Parameters.AddWithValue( _
                    "@InventoryNewPOID", lngInventoryNewPOID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtData = New clsDtiInventoryNewPO()
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
                "GetDataTable: Error retrieving data from table " & _
                """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function

    ''' <summary>
    ''' Combines the ID filter with a validated ORDER BY. The sort only orders rows that share that
    ''' ID.
    ''' </summary>
    Friend Shared Function GetDataTableSort( _
                ByVal strOrderBy As String, _
                ByVal scConnection As SqlClient.SqlConnection, _
                ByVal stTransaction As SqlClient.SqlTransaction, _
                ByVal lngInventoryNewPOID As Int64 _
                ) As clsDtiInventoryNewPO
        Dim dtData As clsDtiInventoryNewPO = Nothing
        Try
            Dim strSQL As String
            'Build SQL command
            strSQL = _
                "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
                "[InventoryNewPOShipTo] " & _
                "FROM [iInventoryNewPO] " & _
                "WHERE [InventoryNewPOID] = @InventoryNewPOID" & _
                " ORDER BY " & GetOrderByClause(strOrderBy)
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
                    strSQL, scConnection, stTransaction)
                scCommand.Parameters.AddWithValue( _
                    "@InventoryNewPOID", lngInventoryNewPOID)
                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    dtData = New clsDtiInventoryNewPO()
                    sdaAdapter.Fill(dtData)
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
                "GetDataTable: Error retrieving data from table " & _
                """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        Return dtData
    End Function

    ''' <summary>
    ''' Turns a caller's comma-separated sort list into ORDER BY text. It accepts only the seven
    ''' selected columns, optionally bracketed and in any letter case, each with an optional ASC or
    ''' DESC. For example, "inventorynewpono desc, [InventoryNewPODate]" becomes "[InventoryNewPONo]
    ''' DESC, [InventoryNewPODate]". Anything else throws, so the output holds only canonical column
    ''' names, brackets, the two keywords and separators.
    ''' </summary>
    Private Shared Function GetOrderByClause(ByVal strOrderBy As String) As String
        Dim astrColumns() As String = {"InventoryNewPOID", "InventoryNewPODate", _
          "InventoryNewPOUserName", "InventoryNewPONo", "InventoryNewPODatePlaced", _
          "InventoryNewPODateRequired", "InventoryNewPOShipTo"}
        Dim lstTerms As New List(Of String)
        ' Splitting on commas keeps empty pieces, so "" or a trailing comma as in
        ' "InventoryNewPOID," yields a blank term that is rejected below. A Nothing strOrderBy
        ' fails here with a NullReferenceException.
        For Each strTerm As String In strOrderBy.Split(","c)
            ' Splitting on spaces, tabs and line breaks with empty entries removed lets "
            ' InventoryNewPONo   DESC " parse as exactly two parts.
            Dim astrParts() As String = strTerm.Split( _
              New Char() {" "c, ControlChars.Tab, ControlChars.Cr, ControlChars.Lf}, _
              StringSplitOptions.RemoveEmptyEntries)
            ' A term must be a column alone or a column plus a direction. A blank term, or a
            ' three-part term such as "InventoryNewPONo DESC X", is refused.
            If astrParts.Length < 1 OrElse astrParts.Length > 2 Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            Dim strColumn As String = astrParts(0)
            ' Only a fully bracketed name is unwrapped, so "[InventoryNewPONo]" becomes
            ' "InventoryNewPONo". A name such as "[InventoryNewPONo" keeps its bracket and then
            ' fails the lookup.
            If strColumn.Length >= 2 AndAlso strColumn.StartsWith("[") AndAlso _
              strColumn.EndsWith("]") Then
                strColumn = strColumn.Substring(1, strColumn.Length - 2)
            End If
            ' The comparison is ordinal and ignores case, and the match comes from the list's own
            ' spelling. The output therefore uses the canonical column name whatever casing the
            ' caller typed.
            Dim strMatch As String = Array.Find(astrColumns, _
              Function(s As String) String.Equals(s, strColumn, StringComparison.OrdinalIgnoreCase))
            If strMatch Is Nothing Then
                Throw New ApplicationException("Invalid sort order: " & strOrderBy)
            End If
            ' Brackets are rebuilt around the canonical name rather than taken from the caller's
            ' text.
            Dim strResult As String = "[" & strMatch & "]"
            If astrParts.Length = 2 Then
                ' The direction is upper-cased so "desc" or "Desc" is accepted and emitted as
                ' "DESC", while anything else, such as "DOWN", is refused. A term without a
                ' direction is emitted bare.
                Dim strDir As String = astrParts(1).ToUpperInvariant()
                If strDir <> "ASC" AndAlso strDir <> "DESC" Then
                    Throw New ApplicationException("Invalid sort order: " & strOrderBy)
                End If
                strResult &= " " & strDir
            End If
            lstTerms.Add(strResult)
        Next
        ' Terms are rejoined in the caller's order with ", ", so earlier terms take priority in
        ' the sort.
        Return Join(lstTerms.ToArray, ", ")
    End Function

#End Region

#Region "Select Command (with Dataset)"

    ''' <summary>
    ''' Fills a new typed dataset with the whole table. Fill(DataSet, String) places the rows in the
    ''' DataTable named "iInventoryNewPO", creating that table if the dataset has none by that name.
    ''' </summary>
    Friend Shared Function GetDataSet( _
      ByVal scConnection As SqlClient.SqlConnection, _
      ByVal stTransaction As SqlClient.SqlTransaction _
      ) As clsDsiInventoryNewPO
        Dim dsData As clsDsiInventoryNewPO
        Try
            Dim strSQL As String
            'Build SQL command
            strSQL = _
              "SELECT [InventoryNewPOID], [InventoryNewPODate], [InventoryNewPOUserName], [InventoryNewPONo], [InventoryNewPODatePlaced], [InventoryNewPODateRequired], " & _
              "[InventoryNewPOShipTo] " & _
              "FROM [iInventoryNewPO]"
            'Create objects
            Using scCommand As New SqlClient.SqlCommand( _
              strSQL, scConnection, stTransaction)

                Using sdaAdapter As New SqlClient.SqlDataAdapter(scCommand)
                    ' dsData has no initial value, but every path that reaches the Return passes
                    ' through this assignment first.
                    dsData = New clsDsiInventoryNewPO()
                    ' The source table name passed here decides which DataTable in the dataset
                    ' receives the rows.
                    sdaAdapter.Fill(dsData, "iInventoryNewPO")
                End Using
            End Using
        Catch ex As Threading.ThreadAbortException
            Throw
        Catch ex As Exception
            Throw New ApplicationException("clsDbiInventoryNewPO." & _
              "GetDataSet: Error retrieving data from table " & _
              """iInventoryNewPO"": " & ex.Message, ex)
        End Try
        ' Returned only after a successful Fill; any failure leaves through the wrapped exception
        ' instead.
        Return dsData
    End Function

#End Region

End Class
